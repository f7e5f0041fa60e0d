' Declares the public class mImportGrd with no fields, properties or methods.
Imports devDept.Geometry

Public Class mImportGrd

End Class
