''' <summary>
''' Every property returns its matching public field unchanged and has no setter, so values can only
''' be changed through the fields themselves.
''' </summary>
Public Class clsBTPartner

   Public iPartnerId As Integer
   Public sPartnerNev As String
   Public sPartnerCim As String
   Public sPartnerTelefonszam As String
   Public sPartnerEmailCim As String
   Public sPartnerKapcsolattarto As String
   Public sPartnerKeresoSzavak As String

   ''' <summary>
   ''' Windows Forms list controls show this text when no display member is set, so a partner
   ''' appears by sPartnerNev alone; a Nothing name yields Nothing.
   ''' </summary>
   Public Overrides Function toString() As String
      toString = sPartnerNev
   End Function

   ''' <summary>
   ''' Properties, unlike public fields, can be used for data binding, so these wrappers expose the
   ''' same values to bound controls.
   ''' </summary>
   Public ReadOnly Property PartnerId() As Integer
      Get
         PartnerId = iPartnerId
      End Get
   End Property

   Public ReadOnly Property PartnerNev() As String
      Get
         PartnerNev = sPartnerNev
      End Get
   End Property

   Public ReadOnly Property PartnerCim() As String
      Get
         PartnerCim = sPartnerCim
      End Get
   End Property

   Public ReadOnly Property PartnerTelefonszam() As String
      Get
         PartnerTelefonszam = sPartnerTelefonszam
      End Get
   End Property

   Public ReadOnly Property PartnerEmailCim() As String
      Get
         PartnerEmailCim = sPartnerEmailCim
      End Get
   End Property

   Public ReadOnly Property PartnerKapcsolattarto() As String
      Get
         PartnerKapcsolattarto = sPartnerKapcsolattarto
      End Get
   End Property
   Public ReadOnly Property PartnerKeresoSzavak() As String
      Get
         PartnerKeresoSzavak = sPartnerKeresoSzavak
      End Get
   End Property
End Class
