Public NotInheritable Class CsvMerger
End Class
