' Declares ImportGroup, a public class that has no members.
Option Explicit On
Imports Utilities

Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities

Public Class ImportGroup

End Class
