Partial Class C3DCALC
    Inherits System.Windows.Forms.Form


#Region "Component Designer generated code"

#End Region

End Class
