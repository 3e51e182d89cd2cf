''' <summary>
''' The running program's own company and product names, as its assembly records them.
''' </summary>
Public Class SoftwareInfo

    Public Shared ReadOnly Property CompanyName() As String
        Get
            Return Application.CompanyName
        End Get
    End Property

    Public Shared ReadOnly Property ProductName() As String
        Get
            Return Application.ProductName
        End Get
    End Property

End Class
