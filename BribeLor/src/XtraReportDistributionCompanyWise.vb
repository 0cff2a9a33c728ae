' Company-wise sale report: the heading (Master) and the products sold (Detail) of a DSDistribution1.
Public Class XtraReportDistributionCompanyWise

End Class
