#Region "Global Enums"
#End Region
