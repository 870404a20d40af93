Public NotInheritable Class ExcelMerger
End Class
