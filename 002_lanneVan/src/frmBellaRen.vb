''' <summary>
''' Declares an empty form class with no members of its own.
''' </summary>
Friend Class frmBellaRen

End Class
