''' <summary>
''' The typed report class that Window1 loads, as the report designer makes it.
''' </summary>
Public Class CrystalReport1
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass
End Class
