Partial Class XtraReport1
    Inherits DevExpress.XtraReports.UI.XtraReport

End Class
