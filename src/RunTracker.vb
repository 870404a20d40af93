' Type of AppUtils._runTracker; no member of it is used.
Public NotInheritable Class RunTracker
End Class
