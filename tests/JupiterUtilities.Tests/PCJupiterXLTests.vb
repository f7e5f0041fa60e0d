' Runs dbTable reads and saves through a dk.geus.jupiter connect string, covering an insert whose
' id the service assigns, an update, a refused update and a refused select. The constructor runs
' before every test and fails it at once if DMP2 cannot return the service, passing DMP2's
' ErrMessage into the assertion. Each test makes its own borehole number, so rows left by earlier
' runs never match its select.
Imports DBUtilities
Imports Xunit

''' <summary>
''' The program's Jupiter path (dbTable and dbJupiter3 on a "dk.geus.jupiter" connect string)
''' against the PCJupiterXL stand-in (stubs/Jupiter), which App.config's PCJupiterXLUrl names.
''' </summary>
Public Class PCJupiterXLTests

    Private Const Connect As String = "dk.geus.jupiterV12;Username=geo;Password=pw"

    Public Sub New()
        ' Without the address from App.config DMP2 goes to the Miljoeportal sign-in, and the
        ' program shows its message box; the tests stop here instead.
        Dim ErrMessage As String = ""
        ' The second argument of Assert.True is the failure message, so the service's error text
        ' appears in the test output.
        Assert.True(DMP2.GetPCJupiterXLService10("geo", "pw", False, ErrMessage) IsNot Nothing, ErrMessage)
    End Sub

    Private Shared Function NewBoreholeNo() As String
        ' The result is T followed by the first 8 hex digits of a new GUID, so each call gives a
        ' fresh 9-character number.
        Return "T" & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Borehole(BoreholeNo As String) As dbTable
        ' The number is placed between quotes in the SQL text, so it must not contain a quote;
        ' NewBoreholeNo's values never do.
        Return New dbTable(Connect, "select BOREHOLEID, BOREHOLENO, PURPOSE, DRILLDEPTH from PCJUPITERXL.BOREHOLE where BOREHOLENO = '" & BoreholeNo & "'", "Borehole", True)
    End Function

    <Fact>
    Public Sub BoreholeSavedThroughDbTableIsReadBack()
        Dim No As String = NewBoreholeNo()
        Dim ErrMessage As String = Nothing
        Dim T As dbTable = Borehole(No)
        Assert.True(T.Read(ErrMessage), ErrMessage)
        Assert.Equal(0, T.DataTable.Rows.Count)
        ' Values follow the order of the select list, and BOREHOLEID is left Nothing so the
        ' service can fill it in.
        T.DataTable.Rows.Add(Nothing, No, "V", 42.5)

        Assert.True(T.Save(ErrMessage), ErrMessage)
        Assert.Equal("", ErrMessage)
        ' The service hands out the borehole id, and the save writes it back into the row.
        Dim Id As Object = T.DataTable.Rows(0)("BOREHOLEID")
        Assert.False(IsDBNull(Id))

        ' A fresh dbTable reads from the service instead of from T's rows in memory.
        Dim R As dbTable = Borehole(No)
        Assert.True(R.Read(ErrMessage), ErrMessage)
        Assert.Equal(1, R.DataTable.Rows.Count)
        Assert.Equal(Id, R.DataTable.Rows(0)("BOREHOLEID"))
        Assert.Equal("V", R.DataTable.Rows(0)("PURPOSE"))
        Assert.Equal(42.5, R.DataTable.Rows(0)("DRILLDEPTH"))
    End Sub

    <Fact>
    Public Sub ChangedBoreholeIsUpdated()
        Dim No As String = NewBoreholeNo()
        Dim ErrMessage As String = Nothing
        Dim T As dbTable = Borehole(No)
        T.Read(ErrMessage)
        T.DataTable.Rows.Add(Nothing, No, "V", 10.0)
        Assert.True(T.Save(ErrMessage), ErrMessage)

        T.DataTable.Rows(0)("DRILLDEPTH") = 20.0
        ' After the first Save the row counts as stored, so this second Save sends the changed
        ' depth as an update.
        Assert.True(T.Save(ErrMessage), ErrMessage)

        Dim R As dbTable = Borehole(No)
        R.Read(ErrMessage)
        Assert.Equal(20.0, R.DataTable.Rows(0)("DRILLDEPTH"))
    End Sub

    <Fact>
    Public Sub UnknownBoreholeIsRefused()
        Dim ErrMessage As String = Nothing
        Dim T As dbTable = Borehole(NewBoreholeNo())
        T.Read(ErrMessage)
        T.DataTable.Rows.Add(987654321L, "X", "V", 1.0)
        ' AcceptChanges marks the made-up row as already stored. The edit below then makes it
        ' Modified, so Save sends an update for an id the service does not have.
        T.DataTable.AcceptChanges()
        T.DataTable.Rows(0)("PURPOSE") = "W"

        T.Save(ErrMessage)

        Assert.Equal(1, T.ErrCount)
        Assert.Contains("987654321", T.DataTable.Rows(0).RowError)
        Assert.Contains("987654321", ErrMessage)
        ' The refused row keeps its Modified state, so its pending change is not marked as saved.
        Assert.Equal(DataRowState.Modified, T.DataTable.Rows(0).RowState)
    End Sub

    <Fact>
    Public Sub RefusedSelectComesBackInErrMessage()
        Dim ErrMessage As String = Nothing
        Dim T As New dbTable(Connect, "select * from NOSUCHTABLE", "Borehole", True)
        ' A refused select makes Read return False and puts the service's message, which names the
        ' table, in ErrMessage.
        Assert.False(T.Read(ErrMessage))
        Assert.Contains("NOSUCHTABLE", ErrMessage, StringComparison.OrdinalIgnoreCase)
    End Sub

End Class
