' Builds a list of localities for the projects in a project list, loading each locality's content
' and documents while reporting progress on the main form. Load problems are logged without
' stopping the loop. Any exception ends the run with a message box, and the progress display is
' closed in every case.
Option Compare Text

Imports Telerik.Windows.Data
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports BBRef = devDept.Eyeshot.Entities.BlockReference
Imports LogUtilities
Imports PointUtilities
Imports Utilities
Imports LicenseUtilities
Imports MetaDataUtilities2
Imports MetaDataUtilities2.Utilities
Imports JupiterUtilities2

Partial Public Class FormSynchronize
    Inherits RadForm

    Private Sub LoadLocalities(DB As DB, ProjectList As ProjectList, Localities As List(Of JupiterUtilities2.Locality))

        Dim Message As String = ""
        Try

            ' A connection string containing "test", in any letter case, selects the test
            ' environment for every Locality.
            Dim Oslo As Boolean = DB.DBConnect.ToLower.Contains("test")
            cFormMain.ProgressBegin("Loading Jupiter Localities", 0, ProjectList.Projects.Count)
            If Oslo Then
                JupiterUtilities2.DMP.BBServiceTest = Nothing
            Else
                JupiterUtilities2.DMP.BBServiceProd = Nothing
            End If

            For Each P As Project In ProjectList.Projects
                cFormMain.ProgressIncrement("Loading Locality: " + Utilities.Strings.nz(P.ProjectNo, P.ProjectId.ToString), 1)
                ' Returning here leaves Localities holding only the projects loaded so far, and
                ' Finally still ends the progress display.
                If cFormMain.Abort Then
                    Return
                End If
                ' Projects with a JupiterId of zero or less still advance the progress bar but add
                ' no locality.
                If P.JupiterId > 0 Then
                    Dim L As New JupiterUtilities2.Locality(P.JupiterId, P.ProjectId, DB.DBUsername, DB.DBPassword, Oslo)
                    L.LoadContent(Message)
                    If Message <> "" Then
                        LogFile.AddErrorMessage("Jupiter Error - Locality: " & Message)
                    End If
                    L.LoadDocuments(Message)
                    If Message <> "" Then
                        LogFile.AddErrorMessage("Jupiter Error - Locality: " & Message)
                    End If
                    ' The locality is added even when loading its content or documents reported an
                    ' error.
                    Localities.Add(L)
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            cFormMain.ProgressEnd()
        End Try


    End Sub

End Class
