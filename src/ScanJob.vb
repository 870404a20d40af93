Public NotInheritable Class ScanJob
End Class
