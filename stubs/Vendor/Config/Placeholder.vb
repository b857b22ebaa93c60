' Stand-in for the vendor's Config library (settings, culture, printing helpers).
Namespace Config
    Public Class Config
    End Class
End Namespace
