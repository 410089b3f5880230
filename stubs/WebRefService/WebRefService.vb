' Stand-in for the vendor's licence and customer web services (the program's web reference
' WebRefService). The licence server is not part of this program and cannot be reached here, so
' both services always refuse: no licence key and no customer account is ever made.
Namespace WebRefService

    Public Class CheckLicenseResult
        Public active As Boolean
        Public licenseKey As String
        Public comment As String
        Public resultCode As Integer
    End Class

    Public Class SvcCustomerResult
        Public resultCode As Integer
        Public comment As String
        Public cidk As String
    End Class

    Public Class WellaNorWebService
        Public Function checkLicense(customer As String, password As String, product As String, pcid As String, computerName As String) As CheckLicenseResult
            Return New CheckLicenseResult With {.active = False, .resultCode = 1,
                .comment = "The licence server is not available in this installation; the activation of customer '" & customer & "' for " & product & " was refused."}
        End Function
    End Class

    Public Class TraXSIconWebService
        Public Function svcCustomer(company As String, street As String, city As String, zip As String, country As String, name As String, email As String,
                                    field8 As String, field9 As String, phone As String, field11 As String, product As String) As SvcCustomerResult
            Return New SvcCustomerResult With {.resultCode = 1,
                .comment = "The customer service is not available in this installation; no test account was requested for " & email & "."}
        End Function
    End Class
End Namespace
