' Edits one plant record and its links to firms. The constructor fills the lookup lists and takes
' the starting municipality, company type, plant id and plant GUID from the caller's FormData row.
' It then loads the firm list, the plant row and its firm-reference rows, and pushes them into the
' controls. PlantGuid is the key that every load, save and delete uses, and MunicipalityNo, kept
' in step with the municipality list, decides which firms are offered. Update writes the controls
' back and reconciles one reference row per contact role, New creates a plant with default values,
' and Delete removes its company types, references and plant row in that order.
Option Compare Text

Imports GlobalSettings.cFormMain
Imports DBUtilities
Imports MetaDataUtilities2
Imports Utilities.Strings
Imports QuickImportUtilities
Imports LogUtilities
Imports System.Data.OleDb
Imports System.Web


Public Class FormJupiterAddPlant
    ''' <summary>
    ''' Caller-supplied context: the shared DB object, the connection string, and the table and row
    ''' the form was opened from, which supply the starting selections.
    ''' </summary>
    Public FormData As CalraVan.FormData
    Dim DB As DB, ConnectData As String

    ''' <summary>
    ''' Each dbTable is kept next to its DataTable because the dbTable is what Save is called on,
    ''' while the rows are read and edited through the DataTable.
    ''' </summary>
    Private DRWPlantTable As dbTable
    Private DRWPlantTab As DataTable
    Dim MunicipalityTab As DataTable
    Dim CompanyTypeTab As DataTable
    Dim PostalCodeTab As DataTable
    Private DRWPlantCompanyTypeTable As dbTable
    Private DRWPlantCompanyTypeTab As DataTable
    Private DRWFirmRefTable As dbTable
    Private DRWFirmRefTab As DataTable
    Dim DRWFirmTab As DataTable
    ''' <summary>
    ''' Follows the municipality list through MunicipalityList_SelectedValueChanged and filters the
    ''' firm query in LoadDRWFirm, so changing the municipality only changes the offered firms after
    ''' LoadDRWFirm runs again.
    ''' </summary>
    Dim MunicipalityNo As Int32
    ''' <summary>
    ''' Set to -1 before the caller's row is read, and reloaded from the plant row by DRWPlantPUT;
    ''' bDelete_Click uses it to find company-type rows.
    ''' </summary>
    Dim PlantId As Int32
    ''' <summary>
    ''' Key of the plant being edited; LoadDRWPlant queries by it, bUpdate_Click writes it into new
    ''' reference rows, and bNew_Click replaces it with a fresh GUID.
    ''' </summary>
    Dim PlantGuid As Guid
    Dim CompanyType As String

    Public Sub New(FormData As FormData)
        ' Any exception in this setup is caught with no message, and Finally always restores the
        ' cursor.
        Try
            InitializeComponent()
            Language()
            Me.FormData = FormData
            DB = Me.FormData.DB
            ConnectData = Me.FormData.ConnectData
            Me.Cursor = Cursors.WaitCursor
            ' Must run before the SelectedValue assignments below, because a list can only select
            ' a value once its DataSource is bound.
            LoadData()
            PlantId = -1
            ' Assigning the municipality raises MunicipalityList_SelectedValueChanged, which sets
            ' MunicipalityNo before LoadDRWFirm filters on it.
            If Me.FormData.DTab.Columns.Contains("MUNICIPALITYNO2007") Then MunicipalityList.SelectedValue = Me.FormData.DataRow("MUNICIPALITYNO2007")
            If Me.FormData.DTab.Columns.Contains("COMPANYTYPE") Then CompanyTypeList.SelectedValue = Me.FormData.DataRow("COMPANYTYPE")
            If Me.FormData.DTab.Columns.Contains("PLANTID") Then PlantId = Me.FormData.DataRow("PlantId")
            If Me.FormData.DTab.Columns.Contains("GUID_DRWPLANT") Then PlantGuid = Me.FormData.DataRow("DRWPlant_GUID")
            ' When the form is opened from a DRWPlant row, that row's own GUID column is the plant
            ' key.
            If Me.FormData.DTab.TableName = "DRWPlant" Then If Me.FormData.DTab.Columns.Contains("GUID") Then PlantGuid = Me.FormData.DataRow("GUID")

            ' The firm lists must be bound before DRWPlantPUT, which selects index 0 in each of
            ' them and then selects by firm GUID.
            LoadDRWFirm(True)
            LoadDRWPlant()
            DRWPlantPUT()

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Public Sub Language()
        ' Under Option Compare Text this also matches "dk", since the comparison ignores case.
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Editer Anlæg"
        Else
            Me.Text = "Edit Plant"
        End If
    End Sub

    Public Sub LoadData()
        Dim SQL, ErrMess As String
        SQL = ""
        Try

            'Load Municipality2007 list
            ErrMess = ""
            ' A non-empty ErrMess after each dbTable construction is treated as failure and stops
            ' the loading of all later lists.
            MunicipalityTab = (New dbTable(ConnectData, "SELECT * FROM MUNICIPALITY2007 ORDER BY NAME", "MUNICIPALITY2007", False, False, ErrMess)).DataTable
            MunicipalityTab.Columns.Add("Display", GetType(System.String))
            If ErrMess <> "" Then MsgBox(ErrMess) : Exit Sub

            Dim DataRow As DataRow
            For Each DataRow In MunicipalityTab.Rows
                ' Builds the shown text as name followed by the number in brackets, e.g. name "X"
                ' with number 101 shows as "X (101)", while the value stays the bare number.
                DataRow("Display") = DataRow("Name") & " (" & DataRow("MunicipalityNo2007").ToString & ")"
            Next
            MunicipalityList.DataSource = MunicipalityTab
            MunicipalityList.ValueMember = "MunicipalityNo2007"
            MunicipalityList.DisplayMember = "Display"

            'Load CompanyType list
            ErrMess = ""
            ' Company types are code rows with CODETYPE 852, shown as "code - long text", and
            ' "V01" is selected by default.
            CompanyTypeTab = (New dbTable(ConnectData, "SELECT CODE.* FROM [CODE] WHERE [CODETYPE] = 852 ORDER BY [CODE]", "CODE", False, False, ErrMess)).DataTable
            CompanyTypeTab.Columns.Add("Display", GetType(System.String))
            If ErrMess <> "" Then MsgBox(ErrMess) : Exit Sub

            Dim DataRow2 As DataRow
            For Each DataRow2 In CompanyTypeTab.Rows
                DataRow2("Display") = DataRow2("Code") & " - " & DataRow2("LongText")
            Next
            CompanyTypeList.DataSource = CompanyTypeTab
            CompanyTypeList.ValueMember = "Code"
            CompanyTypeList.DisplayMember = "Display"
            CompanyTypeList.SelectedValue = "V01"

            'Load Postalcode list
            ErrMess = ""
            ' Postal codes come from the same code table with CODETYPE 80 and are displayed the
            ' same way.
            PostalCodeTab = (New dbTable(ConnectData, "SELECT CODE.* FROM [CODE] WHERE [CODETYPE] = 80 ORDER BY [CODE]", "CODE", False, False, ErrMess)).DataTable
            PostalCodeTab.Columns.Add("Display", GetType(System.String))
            If ErrMess <> "" Then MsgBox(ErrMess) : Exit Sub

            Dim DataRow3 As DataRow
            For Each DataRow3 In PostalCodeTab.Rows
                DataRow3("Display") = DataRow3("Code") & " - " & DataRow3("LongText")
            Next

            ' Adds a row with Code "-1" and blank text at the end, so a plant without a postal
            ' code can select this blank entry.
            Dim DR As DataRow = PostalCodeTab.NewRow
            DR("Code") = "-1"
            DR("Display") = ""
            PostalCodeTab.Rows.Add(DR)

            PostalcodeList.DataSource = PostalCodeTab
            PostalcodeList.ValueMember = "Code"
            PostalcodeList.DisplayMember = "Display"

            'Data owner list
            Dim Dt As DataTable = New DataTable
            Dt.Columns.Add("Code", GetType(System.String))
            Dt.Columns.Add("Description", GetType(System.String))
            dbMisc.AddDataRow(Dt, "BB", "Brøndborer (BB)")
            dbMisc.AddDataRow(Dt, "GE", "GEUS (GE)")
            dbMisc.AddDataRow(Dt, "KO", "Kommune (KO)")
            dbMisc.AddDataRow(Dt, "MC", "Miljøcenter (MC)")
            dbMisc.AddDataRow(Dt, "MS", "Miljøstyrelsen (MS)")
            dbMisc.AddDataRow(Dt, "NS", "Naturstyrelsen (NS)")
            dbMisc.AddDataRow(Dt, "RE", "Region (RE)")
            dbMisc.AddDataRow(Dt, "RG", "Rådgiver (RG)")
            dbMisc.AddDataRow(Dt, "VV", "Vandværk (VV)")

            DataOwnerList.DataSource = Dt
            DataOwnerList.ValueMember = "Code"
            DataOwnerList.DisplayMember = "Description"
            DataOwnerList.SelectedValue = "KO"

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub

    Private Sub bExit_Click(sender As System.Object, e As System.EventArgs) Handles bExit.Click
        ' When the form is docked, its Parent is a Telerik docking HostWindow and that window is
        ' closed; a form shown on its own closes itself.
        If IsNothing(Me.Parent) Then Me.Close() Else DirectCast(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
    End Sub

    Private Sub MunicipalityList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MunicipalityList.SelectedValueChanged
        Dim ErrMess As String : ErrMess = ""
        Try
            ' During binding, SelectedValue can be Nothing or a row object rather than the number,
            ' so only Int32 and Int64 values are copied into MunicipalityNo.
            If Not IsNothing(MunicipalityList.SelectedValue) Then
                If TypeOf MunicipalityList.SelectedValue Is Int32 Or TypeOf MunicipalityList.SelectedValue Is Int64 Then
                    ' An Int64 is narrowed into the Int32 field here; a value out of range would
                    ' throw and be reported by the Catch.
                    MunicipalityNo = MunicipalityList.SelectedValue
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reload is passed through as the fourth dbTable argument; the constructor and bRefresh_Click
    ''' pass True.
    ''' </summary>
    Private Sub LoadDRWFirm(Optional ByVal Reload As Boolean = False)
        Dim ErrMess As String = ""
        Try
            ' The municipality number is concatenated into the SQL as a number, so the query
            ' returns only firms whose MUNICIPALITYNO2007 equals the current MunicipalityNo.
            DRWFirmTab = (New dbTable(ConnectData, "SELECT DRWFirm.* FROM DRWFirm WHERE MUNICIPALITYNO2007 = " & MunicipalityNo & " ORDER BY FIRMName, Address1", "DRWFIRM", Reload, False, ErrMess)).DataTable
            If ErrMess <> "" Then MsgBox(ErrMess) : Exit Sub

            DRWFirmTab.Columns.Add("Display")
            ' Builds the display text from whichever fields are not null, e.g. name "A", address1
            ' "B", postal no 8000 and firm id 7 with the other fields null give "A,  B,  8000
            ' (7)".
            For Each DataRow As DataRow In DRWFirmTab.Rows
                Dim S As String = ""
                If Not IsDBNull(DataRow("FIRMNAME")) Then S = DataRow("FIRMNAME")
                If S <> "" Then S &= ",  "
                If Not IsDBNull(DataRow("ADDRESS1")) Then S += DataRow("ADDRESS1")
                If Not IsDBNull(DataRow("ADDRESS2")) Then S = S + ",  " + DataRow("ADDRESS2")
                If Not IsDBNull(DataRow("POSTALNO")) Then S = S & ",  " & CStr(DataRow("POSTALNO"))
                If Not IsDBNull(DataRow("CONTACTNAME")) Then S = S + ",  " + DataRow("CONTACTNAME")
                If Not IsDBNull(DataRow("FIRMID")) Then S = S & "  (" & CStr(DataRow("FIRMID")) & ")"
                DataRow("Display") = S
            Next

            'Add empty row
            Dim DataRow2 As DataRow = DRWFirmTab.NewRow
            DataRow2("GUID") = Guid.Empty
            DataRow2("FIRMID") = -1
            DRWFirmTab.Rows.InsertAt(DataRow2, 0)

            DRWFirmOwnerList.DataSource = DRWFirmTab
            DRWFirmOwnerList.ValueMember = "GUID"
            DRWFirmOwnerList.DisplayMember = "DISPLAY"

            ' All five lists share DRWFirmTab, so each of the last four gets its own
            ' BindingContext; without it they would share one position and selecting a firm in one
            ' list would move the others.
            DRWFirmChairList.BindingContext = New BindingContext
            DRWFirmChairList.DataSource = DRWFirmTab
            DRWFirmChairList.ValueMember = "GUID"
            DRWFirmChairList.DisplayMember = "DISPLAY"

            DRWFirmContactList.BindingContext = New BindingContext
            DRWFirmContactList.DataSource = DRWFirmTab
            DRWFirmContactList.ValueMember = "GUID"
            DRWFirmContactList.DisplayMember = "DISPLAY"

            DRWFirmReportList.BindingContext = New BindingContext
            DRWFirmReportList.DataSource = DRWFirmTab
            DRWFirmReportList.ValueMember = "GUID"
            DRWFirmReportList.DisplayMember = "DISPLAY"

            DRWFirmFeeList.BindingContext = New BindingContext
            DRWFirmFeeList.DataSource = DRWFirmTab
            DRWFirmFeeList.ValueMember = "GUID"
            DRWFirmFeeList.DisplayMember = "DISPLAY"


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub CompanyTypeList_SelectedValueChanged(sender As Object, e As EventArgs) Handles CompanyTypeList.SelectedValueChanged
        Dim ErrMess As String : ErrMess = ""
        Try
            If Not IsNothing(CompanyTypeList.SelectedValue) Then
                ' Only string values are accepted, which skips the non-string values the list can
                ' report while it is being bound.
                If TypeOf CompanyTypeList.SelectedValue Is String Then
                    CompanyType = CompanyTypeList.SelectedValue
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads both the plant row and its firm-reference rows for the current PlantGuid; for a GUID
    ''' with no stored plant, both tables come back empty but can still take new rows.
    ''' </summary>
    Private Sub LoadDRWPlant()
        Dim ErrMess As String = ""
        Try
            'Load DRWPlant
            DRWPlantTable = New dbTable(ConnectData, "SELECT DRWPlant.* FROM DRWPlant WHERE DRWPlant.Guid = '{" & PlantGuid.ToString & "}'", "DRWPlant", True, False, ErrMess)
            DRWPlantTab = DRWPlantTable.DataTable
            If ErrMess <> "" Then MsgBox(ErrMess) : Exit Sub

            'Load drwfirmreftab for contacts
            DRWFirmRefTable = New dbTable(ConnectData, "SELECT DRWFIRMREF.* FROM DRWFIRMREF WHERE DRWFIRMREF.GUID_DRWPLANT = '{" & PlantGuid.ToString & "}' ORDER BY DRWFIRMREF.CONTACTTYPEID", "DRWFIRMREF", True, False, ErrMess)
            DRWFirmRefTab = DRWFirmRefTable.DataTable
            If ErrMess <> "" Then MsgBox(ErrMess) : Exit Sub

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the loaded plant and reference rows into the controls, first blanking fields so that
    ''' an empty result leaves no values from the previous plant.
    ''' </summary>
    Private Sub DRWPlantPUT()
        Dim ErrMess As String = ""

        Try
            'Clear all, since the dropdown list can be empty
            DRWFirmOwnerList.SelectedIndex = 0
            DRWFirmChairList.SelectedIndex = 0
            DRWFirmContactList.SelectedIndex = 0
            DRWFirmReportList.SelectedIndex = 0
            DRWFirmFeeList.SelectedIndex = 0
            DRWPlantId.Text = ""
            DRWPlantGuid.Text = ""
            Plantname.Text = ""
            Plantaddress.Text = ""
            PostalcodeList.SelectedValue = -1
            Remark.Text = ""
            Active.Checked = False

            If Not IsNothing(DRWPlantTab) AndAlso DRWPlantTable.RowCount > 0 Then
                For Each T In DRWPlantTab.Rows
                    ' nz is given -1, Guid.Empty, "" or "-1" as the value for a missing field; the
                    ' loop expects one row, and if there are more, the last one wins.
                    PlantId = nz(T("PlantId"), -1)
                    PlantGuid = nz(T("Guid"), Guid.Empty)
                    DRWPlantId.Text = PlantId.ToString
                    DRWPlantGuid.Text = PlantGuid.ToString
                    Plantname.Text = nz(T("PlantName"), "")
                    Plantaddress.Text = nz(T("PlantAddress"), "")
                    ' Postal codes are bound as strings, so the stored value is converted with
                    ' ToString to match the list's Code values.
                    PostalcodeList.SelectedValue = nz(T("PlantPostalCode"), "-1").ToString
                    XUtm32Euref89.Text = nz(T("XUtm32Euref89"), "")
                    YUtm32Euref89.Text = nz(T("YUtm32Euref89"), "")
                    Dim S As String = nz(T("LocatRemark"), "")
                    ' Called here with vbLf then vbCrLf and in the opposite order in
                    ' bUpdate_Click, so the remark is shown and stored with different line breaks.
                    change(S, vbLf, vbCrLf)
                    Remark.Text = S
                    ' Only 1 checks the box; 2, a null (read as 2) or any other value leaves it
                    ' unchecked, matching the 1 or 2 that bUpdate_Click writes.
                    If nz(T("Active"), 2) = 1 Then
                        Active.Checked = True
                    Else
                        Active.Checked = False
                    End If
                Next
            End If

            If Not IsNothing(DRWFirmRefTab) AndAlso DRWFirmRefTable.RowCount > 0 Then
                For Each T In DRWFirmRefTab.Rows
                    ' Each contact type id is tied to one role list: 2 chair, 4 owner, 11 fee, 12
                    ' contact and 14 report; other ids are ignored.
                    If T("CONTACTTYPEID") = 2 Then
                        DRWFirmChairList.SelectedValue = T("GUID_DRWFIRM")
                    ElseIf T("CONTACTTYPEID") = 4 Then
                        DRWFirmOwnerList.SelectedValue = T("GUID_DRWFIRM")
                    ElseIf T("CONTACTTYPEID") = 11 Then
                        DRWFirmFeeList.SelectedValue = T("GUID_DRWFIRM")
                    ElseIf T("CONTACTTYPEID") = 12 Then
                        DRWFirmContactList.SelectedValue = T("GUID_DRWFIRM")
                    ElseIf T("CONTACTTYPEID") = 14 Then
                        DRWFirmReportList.SelectedValue = T("GUID_DRWFIRM")
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub bUpdate_Click(sender As System.Object, e As System.EventArgs) Handles bUpdate.Click
        Dim ErrMess As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            cFormMain.Message("Gemmer anlægsoplysninger ...")
            ' Copies the edited fields into the loaded plant row and saves it; if the save reports
            ' an error, the firm references are not touched.
            For Each D2DataRow As DataRow In DRWPlantTab.Rows
                D2DataRow("PlantName") = nulv(Plantname.Text, "")
                D2DataRow("PlantAddress") = nulv(Plantaddress.Text, "")
                D2DataRow("PlantPostalCode") = nulv(PostalcodeList.SelectedValue, -1)
                ' GetVal gives "" for blank or non-numeric text and the numeric value otherwise,
                ' and nulv then turns that into the column value.
                D2DataRow("XUtm32Euref89") = nulv(GetVal(XUtm32Euref89.Text), "")
                D2DataRow("YUtm32Euref89") = nulv(GetVal(YUtm32Euref89.Text), "")
                ' The zone, datum and generic XUtm/YUtm columns are set only when both coordinate
                ' columns end up non-null after nulv, so a half-entered coordinate leaves them as
                ' they were.
                If Not IsDBNull(D2DataRow("XUtm32Euref89")) AndAlso Not IsDBNull(D2DataRow("YUtm32Euref89")) Then
                    D2DataRow("UtmZone") = 32
                    D2DataRow("Datum") = "EUREF89"
                    D2DataRow("XUtm") = D2DataRow("XUtm32Euref89")
                    D2DataRow("YUtm") = D2DataRow("YUtm32Euref89")
                End If
                Dim S As String = Remark.Text
                change(S, vbCrLf, vbLf)
                D2DataRow("LocatRemark") = nulv(S, "")
                ' Active is stored as 1 for checked and 2 for unchecked, the same coding
                ' DRWPlantPUT reads.
                If Active.Checked Then D2DataRow("Active") = 1 Else D2DataRow("Active") = 2

                DRWPlantTable.Save(ErrMess)
                If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical, Nothing) : Exit Sub
            Next

            cFormMain.Message("Gemmer firmaoplysninger ...")
            ' Each flag starts True, so a role with no existing reference row gets a new one
            ' whenever its list holds a firm; the loop below clears a flag when the existing row
            ' already matches or the list is blank.
            Dim OwnerMarkedForUpdate As Boolean = True
            Dim ChairMarkedForUpdate As Boolean = True
            Dim ContactMarkedForUpdate As Boolean = True
            Dim FeeMarkedForUpdate As Boolean = True
            Dim ReportMarkedForUpdate As Boolean = True

            ' For each existing reference row, the matching role list decides what happens: a
            ' blank or Nothing selection deletes the row and adds none; the same firm keeps the
            ' row; a different firm deletes it and sets the flag so a new row is added below.
            For Each T As DataRow In DRWFirmRefTab.Rows
                If T("CONTACTTYPEID") = 2 Then
                    If IsNothing(DRWFirmChairList.SelectedValue) Then
                        ChairMarkedForUpdate = False
                        T.Delete()               'Delete in DB-table
                    Else
                        If CType(DRWFirmChairList.SelectedValue, Guid) = Guid.Empty Then
                            ChairMarkedForUpdate = False
                            T.Delete()               'Delete in DB-table
                        ElseIf T("GUID_DRWFIRM") = DRWFirmChairList.SelectedValue Then
                            ChairMarkedForUpdate = False
                        ElseIf T("GUID_DRWFIRM") <> DRWFirmChairList.SelectedValue Then
                            ChairMarkedForUpdate = True
                            T.Delete()               'Delete in DB-table
                        End If
                    End If
                ElseIf T("CONTACTTYPEID") = 4 Then
                    If IsNothing(DRWFirmOwnerList.SelectedValue) Then
                        OwnerMarkedForUpdate = False
                        T.Delete()               'Delete in DB-table
                    Else
                        If CType(DRWFirmOwnerList.SelectedValue, Guid) = Guid.Empty Then
                            OwnerMarkedForUpdate = False
                            T.Delete()               'Delete in DB-table
                        ElseIf T("GUID_DRWFIRM") = DRWFirmOwnerList.SelectedValue Then
                            OwnerMarkedForUpdate = False
                        ElseIf T("GUID_DRWFIRM") <> DRWFirmOwnerList.SelectedValue Then
                            OwnerMarkedForUpdate = True
                            T.Delete()               'Delete in DB-table
                        End If
                    End If
                ElseIf T("CONTACTTYPEID") = 11 Then
                    If IsNothing(DRWFirmFeeList.SelectedValue) Then
                        FeeMarkedForUpdate = False
                        T.Delete()               'Delete in DB-table
                    Else
                        If CType(DRWFirmFeeList.SelectedValue, Guid) = Guid.Empty Then
                            FeeMarkedForUpdate = False
                            T.Delete()               'Delete in DB-table
                        ElseIf T("GUID_DRWFIRM") = DRWFirmFeeList.SelectedValue Then
                            FeeMarkedForUpdate = False
                        ElseIf T("GUID_DRWFIRM") <> DRWFirmFeeList.SelectedValue Then
                            FeeMarkedForUpdate = True
                            T.Delete()               'Delete in DB-table
                        End If
                    End If
                ElseIf T("CONTACTTYPEID") = 12 Then
                    If IsNothing(DRWFirmContactList.SelectedValue) Then
                        ContactMarkedForUpdate = False
                        T.Delete()               'Delete in DB-table
                    Else
                        If CType(DRWFirmContactList.SelectedValue, Guid) = Guid.Empty Then
                            ContactMarkedForUpdate = False
                            T.Delete()               'Delete in DB-table
                        ElseIf T("GUID_DRWFIRM") = DRWFirmContactList.SelectedValue Then
                            ContactMarkedForUpdate = False
                        ElseIf T("GUID_DRWFIRM") <> DRWFirmContactList.SelectedValue Then
                            ContactMarkedForUpdate = True
                            T.Delete()                'Delete in DB-table
                        End If
                    End If
                ElseIf T("CONTACTTYPEID") = 14 Then
                    If IsNothing(DRWFirmReportList.SelectedValue) Then
                        ReportMarkedForUpdate = False
                        T.Delete()               'Delete in DB-table
                    Else
                        If CType(DRWFirmReportList.SelectedValue, Guid) = Guid.Empty Then
                            ReportMarkedForUpdate = False
                            T.Delete()               'Delete in DB-table
                        ElseIf T("GUID_DRWFIRM") = DRWFirmReportList.SelectedValue Then
                            ReportMarkedForUpdate = False
                        ElseIf T("GUID_DRWFIRM") <> DRWFirmReportList.SelectedValue Then
                            ReportMarkedForUpdate = True
                            T.Delete()                    'Delete in DB-table
                        End If
                    End If
                End If
            Next

            ' In VB, CType(Nothing, Guid) gives Guid.Empty, so a list with no selection adds no
            ' row even when its flag is still True.
            If ChairMarkedForUpdate AndAlso CType(DRWFirmChairList.SelectedValue, Guid) <> Guid.Empty Then
                ' New reference rows get their own GUID and link the plant GUID, the role id and
                ' the chosen firm GUID.
                Dim D2DataRow = DRWFirmRefTab.NewRow
                D2DataRow("GUID") = Guid.NewGuid
                D2DataRow("GUID_DRWPLANT") = PlantGuid
                D2DataRow("CONTACTTYPEID") = 2
                D2DataRow("GUID_DRWFIRM") = DRWFirmChairList.SelectedValue
                DRWFirmRefTab.Rows.Add(D2DataRow)
            End If

            If OwnerMarkedForUpdate AndAlso CType(DRWFirmOwnerList.SelectedValue, Guid) <> Guid.Empty Then
                Dim D2DataRow = DRWFirmRefTab.NewRow
                D2DataRow("GUID") = Guid.NewGuid
                D2DataRow("GUID_DRWPLANT") = PlantGuid
                D2DataRow("CONTACTTYPEID") = 4
                D2DataRow("GUID_DRWFIRM") = DRWFirmOwnerList.SelectedValue
                DRWFirmRefTab.Rows.Add(D2DataRow)
            End If
            If FeeMarkedForUpdate AndAlso CType(DRWFirmFeeList.SelectedValue, Guid) <> Guid.Empty Then
                Dim D2DataRow = DRWFirmRefTab.NewRow
                D2DataRow("GUID") = Guid.NewGuid
                D2DataRow("GUID_DRWPLANT") = PlantGuid
                D2DataRow("CONTACTTYPEID") = 11
                D2DataRow("GUID_DRWFIRM") = DRWFirmFeeList.SelectedValue
                DRWFirmRefTab.Rows.Add(D2DataRow)
            End If

            If ContactMarkedForUpdate AndAlso CType(DRWFirmContactList.SelectedValue, Guid) <> Guid.Empty Then
                Dim D2DataRow = DRWFirmRefTab.NewRow
                D2DataRow("GUID") = Guid.NewGuid
                D2DataRow("GUID_DRWPLANT") = PlantGuid
                D2DataRow("CONTACTTYPEID") = 12
                D2DataRow("GUID_DRWFIRM") = DRWFirmContactList.SelectedValue
                DRWFirmRefTab.Rows.Add(D2DataRow)
            End If

            If ReportMarkedForUpdate AndAlso CType(DRWFirmReportList.SelectedValue, Guid) <> Guid.Empty Then
                Dim D2DataRow = DRWFirmRefTab.NewRow
                D2DataRow("GUID") = Guid.NewGuid
                D2DataRow("GUID_DRWPLANT") = PlantGuid
                D2DataRow("CONTACTTYPEID") = 14
                D2DataRow("GUID_DRWFIRM") = DRWFirmReportList.SelectedValue
                DRWFirmRefTab.Rows.Add(D2DataRow)
            End If
            ' Deletions and additions are both pending in DRWFirmRefTab and reach the database in
            ' this one Save.
            DRWFirmRefTable.Save(ErrMess)
            If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical) : Exit Sub

            cFormMain.Message("Anlæg opdateret ...")

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Trims the text; an empty or non-numeric result gives "", otherwise commas become dots before
    ''' Val, e.g. " 12 " gives "12" and "abc" gives "".
    ''' </summary>
    Private Function GetVal(ByVal s As String) As String
        Try
            s = Trim(s)
            If s = "" Then Return ""
            If IsNumeric(s) Then
                change(s, ",", ".")
                Return Val(s)
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Dim ErrMess As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            'New PlantGuid
            PlantGuid = Guid.NewGuid
            cFormMain.Message("Opretter anlæg ...")

            'Load records        
            LoadDRWPlant()
            Dim DataRow = DRWPlantTab.NewRow()
            ' The new plant takes its municipality and data owner from the current list
            ' selections; its name is "Nyt Anlæg " plus the first six characters of another new
            ' GUID, and its postal code starts at 2000.
            DataRow("MunicipalityNo2007") = MunicipalityList.SelectedValue
            DataRow("Guid") = PlantGuid
            ' Mid is 1-based, so this takes characters 1 to 6 of the GUID text.
            DataRow("PlantName") = "Nyt Anlæg " & Mid(Guid.NewGuid.ToString, 1, 6)
            DataRow("PlantPostalCode") = 2000
            DataRow("Active") = 1
            DataRow("Dataowner") = DataOwnerList.SelectedValue
            DataRow("InsertDate") = Now
            DataRow("InsertUser") = GlobalSettings.sys.UserName
            DRWPlantTab.Rows.Add(DataRow)

            ' The plant row is saved before its company-type row is added, and a failed save stops
            ' here before any company type is written.
            DRWPlantTable.Save(ErrMess)
            If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical, Nothing) : Exit Sub

            cFormMain.Message("Tilføjer virksomhedstype ...")
            ' The query is only used to get an empty table shaped like DRWPlantCompanyType for
            ' this plant GUID, into which one row for the selected company type is added as type
            ' number 1.
            DRWPlantCompanyTypeTable = New dbTable(ConnectData, "SELECT DRWPlantCompanyType.* FROM DRWPlantCompanyType WHERE DRWPlantCompanyType.GUID_DRWPLANT = '{" & PlantGuid.ToString & "}'", "DRWPlantCompanyType", False, False, ErrMess)
            DRWPlantCompanyTypeTab = DRWPlantCompanyTypeTable.DataTable
            Dim DRWPlantCompanyTypeNew As DataRow = DRWPlantCompanyTypeTab.NewRow
            DRWPlantCompanyTypeNew("GUID") = Guid.NewGuid
            DRWPlantCompanyTypeNew("GUID_DRWPLANT") = PlantGuid
            DRWPlantCompanyTypeNew("CompanyTypeNo") = 1
            DRWPlantCompanyTypeNew("CompanyType") = CompanyTypeList.SelectedValue
            DRWPlantCompanyTypeNew("InsertDate") = Now
            DRWPlantCompanyTypeNew("InsertUser") = GlobalSettings.sys.UserName
            DRWPlantCompanyTypeTab.Rows.Add(DRWPlantCompanyTypeNew)

            DRWPlantCompanyTypeTable.Save(ErrMess)
            If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical, Nothing) : Exit Sub

            'DRWFirmRef is blank, do not exist in jupiter
            LoadDRWPlant()
            DRWPlantPUT()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the order company types, then firm references, then the plant row, and stops at
    ''' the first Save that reports an error, leaving the later tables unchanged.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Dim ErrMess As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            cFormMain.Message("Sletter virksomhedstyper ...")
            ' Company-type rows are found by the current PlantId, which is -1 when no plant row
            ' has been loaded.
            DRWPlantCompanyTypeTable = New dbTable(ConnectData, "SELECT DRWPlantCompanyType.* FROM DRWPlantCompanyType WHERE DRWPlantCompanyType.PlantId = " & PlantId, "DRWPlantCompanyType", False, False, ErrMess)
            DRWPlantCompanyTypeTab = DRWPlantCompanyTypeTable.DataTable
            For Each T As DataRow In DRWPlantCompanyTypeTab.Rows
                T.Delete()
            Next

            DRWPlantCompanyTypeTable.Save(ErrMess)
            If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical, Nothing) : Exit Sub

            cFormMain.Message("Sletter firmaoplysninger ...")
            ' Works on the reference and plant rows already loaded for PlantGuid, not on a fresh
            ' query.
            For Each T As DataRow In DRWFirmRefTab.Rows
                T.Delete()
            Next
            DRWFirmRefTable.Save(ErrMess)
            If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical, Nothing) : Exit Sub

            cFormMain.Message("Sletter Anlægsoplysninger ...")
            For Each D2DataRow As DataRow In DRWPlantTab.Rows
                D2DataRow.Delete()
            Next
            DRWPlantTable.Save(ErrMess)
            If ErrMess <> "" Then MsgBox(ErrMess, MsgBoxStyle.Critical, Nothing) : Exit Sub

            cFormMain.Message("Anlæg slettet ...")

            ' DRWPlantPUT starts by blanking every field and resetting each firm list to its empty
            ' row.
            DRWPlantPUT()


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the firm list for the current MunicipalityNo and re-reads the plant for the current
    ''' PlantGuid, which also drops any unsaved edits in the controls.
    ''' </summary>
    Private Sub bRefresh_Click(sender As Object, e As EventArgs) Handles bRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            LoadDRWFirm(True)
            LoadDRWPlant()
            DRWPlantPUT()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
