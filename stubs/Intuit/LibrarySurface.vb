' Part of the stand-in for the accounting service SDK (Intuit.Ipp), written for this project: the SDK members that the
' program's service library (QBOAPIV3DT) sets or reads beyond what the program itself uses - custom fields, customer account
' numbers and contacts, vendor currencies, and the global tax service that creates tax rates.
Namespace Intuit.Ipp.Data

    Public Enum CustomFieldTypeEnum
        BooleanType = 0
        DateType = 1
        NumberType = 2
        StringType = 3
    End Enum

    ''' <summary>A custom field of a transaction or of the sales form preferences; AnyIntuitObject holds its value.</summary>
    Partial Public Class CustomField
        Public Property DefinitionId As String
        Public Property Name As String
        Public Property [Type] As CustomFieldTypeEnum
        Public Property TypeSpecified As Boolean
        Public Property AnyIntuitObject As Object
    End Class

    Partial Public Class SalesFormsPrefs
        Public Property CustomField As CustomField()
    End Class

    Partial Public Class Transaction
        Public Property CustomField As CustomField()
    End Class

    Partial Public Class Customer
        Public Property AcctNum As String
        Public Property ContactName As String
    End Class

    Partial Public Class Vendor
        Public Property CurrencyRef As ReferenceType
    End Class

    ''' <summary>A tax code with its tax rates, as the global tax service creates them.</summary>
    Partial Public Class TaxService
        Public Property TaxCode As String
        Public Property TaxRateDetails As TaxRateDetails()
    End Class

    Partial Public Class TaxRateDetails
        Public Property TaxRateName As String
        Public Property TaxRateId As String
        Public Property RateValue As Decimal
        Public Property RateValueSpecified As Boolean
        Public Property TaxAgencyId As String
    End Class

End Namespace

Namespace Intuit.Ipp.GlobalTaxService

    ''' <summary>Creates tax codes with their tax rates in the context's company.</summary>
    Partial Public Class GlobalTaxService
        Private ReadOnly _context As Global.Intuit.Ipp.Core.ServiceContext

        Public Sub New(context As Global.Intuit.Ipp.Core.ServiceContext)
            _context = context
        End Sub

        ''' <summary>Adds each tax rate and then the tax code; returns the tax service with the new rates' Ids filled in.</summary>
        Public Function AddTaxCode(taxCode As Global.Intuit.Ipp.Data.TaxService) As Global.Intuit.Ipp.Data.TaxService
            Dim ds As New Global.Intuit.Ipp.DataService.DataService(_context)
            For Each d In If(taxCode.TaxRateDetails, {})
                Dim r = ds.Add(New Global.Intuit.Ipp.Data.TaxRate With {.Name = d.TaxRateName, .RateValue = d.RateValue, .RateValueSpecified = d.RateValueSpecified,
                                   .Active = True, .AgencyRef = If(String.IsNullOrEmpty(d.TaxAgencyId), Nothing, New Global.Intuit.Ipp.Data.ReferenceType With {.Value = d.TaxAgencyId})})
                d.TaxRateId = r.Id
            Next
            ds.Add(New Global.Intuit.Ipp.Data.TaxCode With {.Name = taxCode.TaxCode, .Active = True, .Taxable = True})
            Return taxCode
        End Function
    End Class

End Namespace
