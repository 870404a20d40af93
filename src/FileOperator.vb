Public NotInheritable Class FileOperator
End Class
