Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Threading

''' <summary>
''' This class represents the master settings
''' </summary>
Public Class clsMasterBeallitasok
    ''' <summary>
    ''' In-memory settings, replaced by a new object on each LoadFromFile.
    ''' </summary>
    Private moBeallitasok As clsBeallitasok
    ''' <summary>
    ''' Guards the settings and the file. A Mutex can be re-entered by the thread that owns it, so
    ''' SetBeallitasok can call SaveToFile and LoadFromFile while holding it; every WaitOne is
    ''' matched by a ReleaseMutex in Finally.
    ''' </summary>
    Private moMutexBeallitasok As Mutex

    Public Function GetBeallitasok() As clsBeallitasok
        Try
            moMutexBeallitasok.WaitOne()
            ' Returns what GetCopy gives back, taken while the mutex is held.
            Return moBeallitasok.GetCopy
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".GetBeallitasok}" & ex.Message)
        Finally
            moMutexBeallitasok.ReleaseMutex()
        End Try
    End Function
    ''' <summary>
    ''' Only three fields are taken from the argument: search period, product key and the rejection
    ''' setting, and everything else in the stored settings is kept. The new values are written to
    ''' Settings.xml and read back, so the in-memory object matches what was just serialized.
    ''' </summary>
    Public Sub SetBeallitasok(ByRef oUjBeallitasok As clsBeallitasok)
        Try
            moMutexBeallitasok.WaitOne()
            moBeallitasok.JelenlevokKeresesiPeriodusa = oUjBeallitasok.JelenlevokKeresesiPeriodusa
            moBeallitasok.ProductKey = oUjBeallitasok.ProductKey
            moBeallitasok.UzenetElutasitasFigyelembeVetel = oUjBeallitasok.UzenetElutasitasFigyelembeVetel
            SaveToFile()
            LoadFromFile()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SetBeallitasok}" & ex.Message)
        Finally
            moMutexBeallitasok.ReleaseMutex()
        End Try
    End Sub
    Private Sub SaveToFile()
        Try
            moMutexBeallitasok.WaitOne()
            Dim oXmlSerializer As XmlSerializer = New XmlSerializer(GetType(clsBeallitasok))
            ' The file lives in the program's startup folder, and the StreamWriter overwrites any
            ' existing file.
            Dim oTextWriter As TextWriter = New StreamWriter(System.Windows.Forms.Application.StartupPath & "\Settings.xml")
            oXmlSerializer.Serialize(oTextWriter, moBeallitasok)
            oTextWriter.Close()
            oTextWriter = Nothing
            oXmlSerializer = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".SaveToFile}" & ex.Message)
        Finally
            moMutexBeallitasok.ReleaseMutex()
        End Try
    End Sub
    Private Sub LoadFromFile()
        Try
            moMutexBeallitasok.WaitOne()
            Dim oXmlSerializer As XmlSerializer = New XmlSerializer(GetType(clsBeallitasok))
            Dim oTextReader As TextReader = New StreamReader(System.Windows.Forms.Application.StartupPath & "\Settings.xml")
            ' Deserialization builds a new object and the field is pointed at it, dropping the
            ' previous instance.
            moBeallitasok = CType(oXmlSerializer.Deserialize(oTextReader), clsBeallitasok)
            oTextReader.Close()
            oTextReader = Nothing
            oXmlSerializer = Nothing
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".LoadFromFile}" & ex.Message)
        Finally
            moMutexBeallitasok.ReleaseMutex()
        End Try
    End Sub
    Private Function LoadFromFileIsPossible() As Boolean
        Try
            Dim oXmlSerializer As XmlSerializer = New XmlSerializer(GetType(clsBeallitasok))
            ' Setting XmlResolver to Nothing stops the reader from resolving external DTDs or
            ' entities while probing the file.
            Dim oXmlReader As XmlReader = New XmlTextReader(System.Windows.Forms.Application.StartupPath & "\Settings.xml") With {.XmlResolver = Nothing}
            moMutexBeallitasok.WaitOne()
            ' CanDeserialize checks only whether the root element fits the serializer's type, not
            ' that the rest of the document is valid.
            LoadFromFileIsPossible = oXmlSerializer.CanDeserialize(oXmlReader)
            oXmlReader.Close()
            oXmlReader = Nothing
            oXmlSerializer = Nothing
        Catch ex As System.IO.FileNotFoundException
            Return False
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".LoadFromFileIsPossible}" & ex.Message)
        Finally
            moMutexBeallitasok.ReleaseMutex()
        End Try
    End Function
    Public Sub New()
        Try
            moBeallitasok = New clsBeallitasok
            moMutexBeallitasok = New Mutex
            ' On first start, or when the file's root does not fit the settings type, the defaults
            ' from a fresh clsBeallitasok are written out. Loading afterwards means the settings
            ' held in memory always come from the file.
            If Not LoadFromFileIsPossible() Then
                SaveToFile()
            End If
            LoadFromFile()
        Catch ex As Exception
            Throw New Exception(Me.GetType.ToString & ".New}" & ex.Message)
        End Try
    End Sub
End Class
