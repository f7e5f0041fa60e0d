Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Reads and writes one .shp/.shx pair through VB file numbers. The shape type is fixed when the
''' pair is opened or created, and records are numbered from 1.
''' </summary>
<System.Runtime.InteropServices.ProgId("CShapeFile_NET.CShapeFile")> Public Class CShapeFile

    ''' <summary>
    ''' When set, readers skip the Z and M values stored after each XY block. Item sets it for Z
    ''' file types and never clears it.
    ''' </summary>
    Private mbStripZPart As Boolean
    ''' <summary>
    ''' Scratch buffer used only to read past Z data; its length decides how many doubles are
    ''' skipped.
    ''' </summary>
    Private StripArray() As Double

    '-- type of file
    Private Const shpFileCode As Short = 9994

    ''' <summary>
    ''' Values are the numeric codes written to the main headers and to the start of every record.
    ''' </summary>
    Public Enum SHAPEFILETYPE
        typeNullShape = 0
        typePoint = 1
        typePolyLine = 3
        typePolygon = 5
        typeMultiPoint = 8
        typePointZ = 11
        typePolyLineZ = 13
        typePolygonZ = 15
        typeMultiPointZ = 18
        typePointM = 23
        typePolyLineM = 23
        typePolygonM = 25
        typeMultiPointM = 28
        typeMultiPatch = 31
        ' The names GISUtilities2 asks for.
        eShapePoint = 1
        eShapePolyline = 3
        eShapePolygon = 5
    End Enum

    Private mlShapeType As SHAPEFILETYPE
    Private CFileName_Renamed As CFileName

    Private ShpMainFileHeader As T_MainFileHeader
    Private ShxMainFileHeader As T_MainFileHeader
    Private ShpRecordHeader As T_ShpRecordHeader
    Private ShxRecordHeader As T_ShxRecordHeader

    ''' <summary>
    ''' VB file numbers from FreeFile. All reads and writes go through these, and
    ''' Class_Terminate_Renamed closes them.
    ''' </summary>
    Private ChnShx As Short
    Private ChnShp As Short
    ''' <summary>
    ''' Records written so far, or the count derived from the index when opening. A new record gets
    ''' number RecordCount + 1, and PutExtent treats a value of 1 as the first record.
    ''' </summary>
    Private RecordCount As Integer
    Private ShpIsOpen As Boolean
    Private ShxIsOpen As Boolean

    ''' <summary>
    ''' Sizes in bytes: the 100-byte main header, an 8-byte index entry, and an 8-byte record header
    ''' in the .shp file.
    ''' </summary>
    Private Enum FILESIZES
        MainHeaderSize = 100
        IndexRecSize = 8
        shpRecSize = 8
    End Enum

    ''' <summary>
    ''' One-based byte positions for FilePut and FileGet, so each is the zero-based offset plus one.
    ''' For example, eXmin = 37 is byte 36, after nine 4-byte integers.
    ''' </summary>
    Private Enum HEADEROFFSETS
        FileCode = 1
        u1 = 5
        u2 = 9
        u3 = 13
        u4 = 17
        u5 = 21
        FileLength = 25
        version = 29
        ShpType = 33
        eXmin = 37
        eYmin = 45
        eXmax = 53
        eYmax = 61
        eZmin = 69
        eZmax = 77
        eMmin = 85
        eMmax = 93
    End Enum

    '-- Main file Header

    Private Structure T_MainFileHeader
        ''' <summary>
        ''' Binary FileGet and FilePut move these fields in declared order: nine integers then eight
        ''' doubles, 36 + 64 = 100 bytes. The order must therefore match the file. FileCode, u1 to
        ''' u5 and FileLength are big-endian on disk; the rest are little-endian.
        ''' </summary>
        Dim FileCode As Integer

        Dim u1 As Integer
        Dim u2 As Integer
        Dim u3 As Integer
        Dim u4 As Integer
        Dim u5 As Integer
        Dim FileLength As Integer
        Dim version As Integer
        Dim ShapeType As Integer

        Dim BndBoxXmin As Double
        Dim BndBoxYmin As Double
        Dim BndBoxXmax As Double
        Dim BndBoxYmax As Double
        Dim BndBoxZmin As Double
        Dim BndBoxZmax As Double
        Dim BndboxMmin As Double
        Dim BndBoxMmax As Double
    End Structure

    '-- Record Headers
    Private Structure T_ShpRecordHeader
        ''' <summary>
        ''' Both fields are big-endian on disk. ContentLength counts 16-bit words of content and
        ''' excludes this 8-byte header.
        ''' </summary>
        Dim RecordNumber As Integer
        Dim ContentLength As Integer
    End Structure

    Private Structure T_ShxRecordHeader
        ''' <summary>
        ''' Offset counts 16-bit words from the start of the .shp file. Readers turn it into a
        ''' one-based byte position with offset * 2 + 1.
        ''' </summary>
        Dim offset As Integer
        Dim ContentLength As Integer
    End Structure

    ' Public declarations
    ' The group of global functions which can be called directly by the user

    'OPEN Mode
    Public Enum OPENCREATE
        OPENIT = 0
        CREATEIT = 1
    End Enum


    ''' <summary>
    ''' Running extent of the records written. PutExtent and PutExtentXYZ copy it into both headers
    ''' whenever it grows.
    ''' </summary>
    Private uExt As udtExtent
    ''' <summary>
    ''' Set only for Z types in OpenNewShapeFile; it decides whether the Z extent is kept and
    ''' written to the headers.
    ''' </summary>
    Private mHasZ As Boolean
    '-----------------------------------------------------------------------
    ' Properties
    '-----------------------------------------------------------------------
    Public Property IsEnsureClockWise() As Boolean
        Get
            ' Reads the module-wide flag, so a change made through any instance is seen by all of
            ' them.
            IsEnsureClockWise = gIsEnsureClockWise
        End Get
        Set(ByVal Value As Boolean)
            gIsEnsureClockWise = Value
        End Set
    End Property

    Public Property IsRejectCrossingPolygon() As Boolean
        Get
            IsRejectCrossingPolygon = gIsRejectCrossingPolygon
        End Get
        Set(ByVal Value As Boolean)
            gIsRejectCrossingPolygon = Value
        End Set
    End Property

    Public Property MaxClosePolygonDistance() As Double
        Get
            MaxClosePolygonDistance = gdMaxClosePolygonDistance
        End Get
        Set(ByVal Value As Double)
            gdMaxClosePolygonDistance = Value
        End Set
    End Property

    Public Property StripZPart() As Boolean
        Get
            Return mbStripZPart
        End Get
        Set(ByVal Value As Boolean)
            mbStripZPart = Value
        End Set
    End Property
    Public ReadOnly Property Xmin() As Double
        Get
            Return uExt.Xmin
        End Get
    End Property
    Public ReadOnly Property Xmax() As Double
        Get
            Return uExt.Xmax
        End Get
    End Property
    Public ReadOnly Property Ymax() As Double
        Get
            Return uExt.Ymax
        End Get
    End Property
    Public ReadOnly Property Ymin() As Double
        Get
            Return uExt.Ymin
        End Get
    End Property
    ''' <summary>
    ''' After opening, this comes from the index length. After creating, it counts the records
    ''' written, null records included.
    ''' </summary>
    Public ReadOnly Property Count() As Integer

        Get
            'Get the number of Records
            Count = Me.RecordCount
        End Get

    End Property

    ''' <summary>
    ''' After opening, this is the type from the .shp header. After creating, it is the requested
    ''' type, possibly stripped to 2D.
    ''' </summary>
    Public ReadOnly Property FileType() As SHAPEFILETYPE

        Get
            Return Me.mlShapeType
        End Get
    End Property
    ''' <summary>
    ''' Index is the one-based record number. For a file type not listed below, gi is returned
    ''' without ever being assigned, so the caller gets Nothing.
    ''' </summary>
    Public Function Item(ByVal index As Integer) As Object

        Dim gi As Object

        'Get the item (of type shape) with the specified index

        On Error GoTo errProc

        Select Case mlShapeType
            Case SHAPEFILETYPE.typePoint
                Return ReadPoint(index)
            Case SHAPEFILETYPE.typePointZ
                ' Z records carry Z and M data after the XY values. The flag makes the reader skip
                ' them, and it stays set for later calls.
                StripZPart = True
                Return ReadPoint(index)
            Case SHAPEFILETYPE.typePolygon
                Return ReadPolygon(index)
            Case SHAPEFILETYPE.typePolygonZ
                StripZPart = True
                Return ReadPolygon(index)
            Case SHAPEFILETYPE.typePolyLine
                Return ReadPolyLine(index)
            Case SHAPEFILETYPE.typePolyLineZ
                StripZPart = True
                Return ReadPolyLine(index)
            Case SHAPEFILETYPE.typeMultiPoint
                Return ReadMultiPoint(index)
            Case Else
                Return gi
        End Select
        Exit Function
errProc:
        Err.Source = "CShapeFile::Item"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Function
    End Function



    ''' <summary>
    ''' Shows a modal message box on every call, then hands over to OpenNewShapeFile or
    ''' OpenExistingShapeFile.
    ''' </summary>
    Public Sub SetFileSpec(ByRef FileSpec As CFileName, ByRef status As OPENCREATE, Optional ByRef aShapeType As SHAPEFILETYPE = SHAPEFILETYPE.typeNullShape, Optional ByRef StripZPart As Boolean = False)
        ' Purpose     : This is a wrapper function. We keep it for backward
        '               compatibility with older CShapeFile versions.
        ' Inputs      : status - Open or create this file
        '               aShapeType - If this file is create, this is the
        '               type of shapes it's going to contain
        ' Outputs     : none
        ' Errors      : Handled by caller

        MsgBox("OBSOLETE - SetFileSpec", MsgBoxStyle.Information)

        Select Case status
            Case OPENCREATE.CREATEIT
                Call Me.OpenNewShapeFile(FileSpec.FullName, aShapeType, StripZPart)
            Case OPENCREATE.OPENIT
                Call Me.OpenExistingShapeFile(FileSpec.FullName)
        End Select
    End Sub

    ''' <summary>
    ''' Any existing pair with the same name is deleted. Afterwards both files hold only their
    ''' 100-byte headers with a zero extent, and the first record goes at byte 101.
    ''' </summary>
    Public Sub OpenNewShapeFile(ByRef FileName As String, ByRef aShapeType As SHAPEFILETYPE, Optional ByRef StripZPart As Boolean = False)
        ' Purpose     : Initializes the class for saving shapes to disk.
        '               Just like before, it doesn't give access to a .dbf table,
        '               so we don't touch it!
        ' Inputs      : FileName - The file to create
        '               aShapeType - The type of shapes it will contain
        ' Outputs     : If unsuccessful this method will raise a run-time error
        '               with the VB error code describing the problem.

        Dim sFile1 As String
        Dim sFile2 As String

        On Error GoTo errProc
        ' Need to know the ShapeType to be able to create a file without shapes.
        Select Case aShapeType
            ' mHasZ follows the requested type before any stripping. Z extent fields are therefore
            ' still written when StripZPart turns the stored type into a 2D one.
            Case SHAPEFILETYPE.typePointZ, SHAPEFILETYPE.typePolyLineZ, SHAPEFILETYPE.typePolygonZ
                mHasZ = True
        End Select
        mbStripZPart = StripZPart

        Dim paths() As String
        ' Only the last dot-separated piece is checked. For example, "roads" and "roads.shp" give
        ' "roads.Shp" and "roads.Shx", while "roads.dbf" gives "roads.dbf.Shp" and
        ' "roads.dbf.Shx".
        paths = Split(FileName, ".")

        If LCase(paths(UBound(paths))) <> "shp" Then
            ReDim Preserve paths(UBound(paths) + 1)
            paths(UBound(paths)) = "Shp"
        End If

        sFile1 = Join(paths, ".")
        ' The index file always takes the extension "Shx", whatever case the main file extension
        ' had.
        paths(UBound(paths)) = "Shx"
        sFile2 = Join(paths, ".")

        ' delete both files if they exist,
        ' at the moment raised an error if the files already existed
        If System.IO.File.Exists(sFile1) Then
            Call System.IO.File.Delete(sFile1)
        End If

        If System.IO.File.Exists(sFile2) Then
            Call System.IO.File.Delete(sFile2)
        End If

        ' recreate them
        ChnShx = VB.FreeFile()
        FileOpen(ChnShx, sFile2, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)
        ChnShp = VB.FreeFile()
        FileOpen(ChnShp, sFile1, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)

        ' Store the new ShapeType in the class
        mlShapeType = ConvertShapeType(aShapeType, StripZPart)

        ' Set the initial extent
        With uExt
            .Xmin = 0.0#
            .Xmax = 0.0#
            .Ymin = 0.0#
            .Ymax = 0.0#
            .Zmin = 0.0#
            .Zmax = 0.0#
        End With
        ' Both headers are written at the current position, which is the start of each new empty
        ' file.
        PutMainHeaders()

        ' The first record written will get record number 1.
        RecordCount = 0 '-- nog geen records geselecteerd
        Exit Sub

errProc:
        VB.Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub

    Public Sub OpenExistingShapeFile(ByRef FileName As String)
        ' Purpose     : Opens the shx and the shp files for reading
        ' Inputs      : FileName - Base path to the file (with or without file extension)
        ' Outputs     : If unsuccessful this method will raise a run-time error
        '               with the VB error code describing the problem.

        Dim sFile1 As String
        Dim sFile2 As String

        ' Both files must already exist. The .shx header is read and checked before the .shp
        ' header.
        On Error GoTo errProc
        Dim paths() As String
        paths = Split(FileName, ".")

        If LCase(paths(UBound(paths))) <> "shp" Then
            ReDim Preserve paths(UBound(paths) + 1)
            paths(UBound(paths)) = "Shp"
        End If

        sFile1 = Join(paths, ".")
        paths(UBound(paths)) = "Shx"
        sFile2 = Join(paths, ".")

        ' The binary methods are OS-independent
        ChnShx = VB.FreeFile()
        FileOpen(ChnShx, sFile2, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)
        ChnShp = VB.FreeFile()
        FileOpen(ChnShp, sFile1, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)

        ' FileGet fills the structure in field order. Integers arrive little-endian, so the
        ' big-endian fields are swapped next; version, ShapeType and the doubles need no swap.
        FileGet(ChnShx, ShxMainFileHeader)
        With ShxMainFileHeader
            .FileCode = swap_32(.FileCode)
            .FileLength = swap_32(.FileLength)
            .u1 = swap_32(.u1)
            .u2 = swap_32(.u2)
            .u3 = swap_32(.u3)
            .u4 = swap_32(.u4)
            .u5 = swap_32(.u5)

            ' The check runs on the swapped value, so it compares against the code as stored
            ' big-endian.
            If Not .FileCode = shpFileCode Then
                FileClose(ChnShx)
                VB.Err.Raise(VB.vbObjectError + 519, "C_ShapeFile::SetFileSpec", "The shx file has an invalid shape code in " & "the main header.")
            End If
        End With

        ' Read the main file header
        FileGet(ChnShp, ShpMainFileHeader)

        ' Set the extent values
        With uExt
            ' Only the X and Y extent is loaded from the header.
            .Xmin = ShpMainFileHeader.BndBoxXmin
            .Xmax = ShpMainFileHeader.BndBoxXmax
            .Ymax = ShpMainFileHeader.BndBoxYmax
            .Ymin = ShpMainFileHeader.BndBoxYmin

        End With
        ' swap needed variables
        With ShpMainFileHeader
            .FileCode = swap_32(.FileCode)
            .FileLength = swap_32(.FileLength)
            .u1 = swap_32(.u1)
            .u2 = swap_32(.u2)
            .u3 = swap_32(.u3)
            .u4 = swap_32(.u4)
            .u5 = swap_32(.u5)

            If Not .FileCode = shpFileCode Then
                FileClose(ChnShp)
                VB.Err.Raise(VB.vbObjectError + 519, "C_ShapeFile::SetFileSpec", "The shp file has an invalid shape code in " & "the main header.")
            End If
            ' Calculate the number of records
        End With

        RecordCount = (ShxMainFileHeader.FileLength - FILESIZES.MainHeaderSize \ 2) / (FILESIZES.shpRecSize / 2) 'udtFileHead.fileLength = fileSize in 16-bits words, i.e. (100 bytes (main header)+records)/2
        ' ShapeType is stored little-endian, so it is used without a swap.
        mlShapeType = ShpMainFileHeader.ShapeType
        ShpIsOpen = True
        ShxIsOpen = True
        Exit Sub

errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Resume
    End Sub


    ' Function     : ConvertShapeType
    ' Purpose   : Used to map the original shape type to something 2D
    ' as required in case of Z coords not being needed
    ' Inputs     : aShapeType - The type to convert
    '            : StripZPart - Flag to convert
    ' Outputs     : The converted type
    ' Errors    : None

    Private Function ConvertShapeType(ByRef aShapeType As SHAPEFILETYPE, ByRef StripZPart As Boolean) As SHAPEFILETYPE

        If StripZPart Then
            Select Case aShapeType
                Case SHAPEFILETYPE.typePointZ
                    ConvertShapeType = SHAPEFILETYPE.typePoint
                Case SHAPEFILETYPE.typePolyLineZ
                    ConvertShapeType = SHAPEFILETYPE.typePolyLine
                Case SHAPEFILETYPE.typePolygonZ
                    ConvertShapeType = SHAPEFILETYPE.typePolygon
                Case SHAPEFILETYPE.typeMultiPointZ
                    ConvertShapeType = SHAPEFILETYPE.typeMultiPoint
                Case Else
                    ConvertShapeType = aShapeType
            End Select
        Else
            ConvertShapeType = aShapeType
        End If

    End Function

    Public Sub Add(ByRef aShape As Object)
        ' Purpose   : Used to save a shape to disk.
        '           : This is a new but simple interface allowing the
        '           : caller to "Add" a Shape to the Shapefile, instead
        '           : of relying on each shape's "PutThis" method.
        '           : This makes it easier.
        ' Inputs    : aShape - The shape to save to disk.
        ' Outputs   : None
        ' Errors    : Raises an error if the shape's type is not
        '           : compatible with the Shapefile's type.
        '           : Also raises an error if the shape is
        '           : of a wrong type (i.e. not a CShape)
        On Error GoTo errProc

        ' A Nothing argument writes no record and leaves RecordCount unchanged.
        If aShape Is Nothing Then
            Exit Sub
        End If

        Dim xShape As _IShape

        ' Assigning to _IShape needs the object to implement it. Anything else raises a cast
        ' error, which errProc re-raises.
        xShape = aShape

        ' The shape's own type must equal the file type exactly. A null shape of the right type is
        ' written as a null record.
        Select Case xShape.ShapeType
            Case SHAPEFILETYPE.typePoint
                If mlShapeType <> SHAPEFILETYPE.typePoint Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPoint to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        ' PutNull writes a 12-byte record (8 bytes of header and a 4-byte type)
                        ' and counts it. It does not rewrite the header file lengths or the
                        ' extent.
                        Call PutNull()
                    Else
                        Call PutPoint(aShape)
                    End If
                End If
            Case SHAPEFILETYPE.typePointZ
                If mlShapeType <> SHAPEFILETYPE.typePointZ Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPoint to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        Call PutNull()
                    Else
                        Call PutPointZ(aShape)
                    End If
                End If
            Case SHAPEFILETYPE.typePolyLine
                If mlShapeType <> SHAPEFILETYPE.typePolyLine Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPolyline to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        Call PutNull()
                    Else
                        Call PutPolyLine(aShape)
                    End If
                End If
            Case SHAPEFILETYPE.typePolyLineZ
                If mlShapeType <> SHAPEFILETYPE.typePolyLineZ Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPolylineZ to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        Call PutNull()
                    Else
                        Call PutPolyLineZ(aShape)
                    End If
                End If
            Case SHAPEFILETYPE.typePolygon
                If mlShapeType <> SHAPEFILETYPE.typePolygon Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPolygon to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        Call PutNull()
                    Else
                        Call PutPolygon(aShape)
                    End If
                End If
            Case SHAPEFILETYPE.typePolygonZ
                If mlShapeType <> SHAPEFILETYPE.typePolygonZ Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPolygonZ to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        Call PutNull()
                    Else
                        Call PutPolygonZ(aShape)
                    End If
                End If
            Case SHAPEFILETYPE.typeMultiPoint
                If mlShapeType <> SHAPEFILETYPE.typeMultiPoint Then
                    VB.Err.Raise(vbObjectError + 528, "CShapeFile::Add", _
                            "Cannot add type CPoint to a ShapeFile " & _
                            "initialized as other type")
                Else
                    If xShape.IsNull Then
                        Call PutNull()
                    Else
                        Call PutMultiPoint(aShape)
                    End If
                End If
            Case Else
                VB.Err.Raise(vbObjectError + 529, "CShapeFile::Add", _
                        "Invalid shape type")
        End Select
        Exit Sub
errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns Nothing when the index lies past the end of the .shx, where the other readers raise
    ''' error 518.
    ''' </summary>
    Private Function ReadPoint(ByVal index As Integer) As CPoint
        Dim p As CPoint
        Dim X As Double
        Dim Y As Double
        Dim ShapeType As Integer
        Dim pos As Integer

        'Still reads only CShapes of type ShapeType
        On Error GoTo errProc
        'goto the right shape. throw error if does not exist!
        If FindOffset(index) Then
            With ShxRecordHeader
                ' Example: an offset of 50 words is byte 100, one-based position 101, the first
                ' record right after the main header.
                pos = (.offset * 2) + 1
            End With
            ' GetRecordHeader leaves the file pointer at the start of the content, so the
            ' unpositioned FileGet calls below read it in order.
            GetRecordHeader(pos)
            ' The record number in the .shp must equal the one requested, which catches an index
            ' entry pointing at the wrong record.
            If ShpRecordHeader.RecordNumber = index Then
                FileGet(ChnShp, ShapeType)
                ' Null records, and any type other than the file's, raise error 526 here.
                If ShapeType <> mlShapeType Or ShapeType = SHAPEFILETYPE.typeNullShape Then
                    VB.Err.Raise(VB.vbObjectError + 526, "CShapeFile::ReadPoint", "A shape type does not match main header type.")
                End If
                If ShapeType = SHAPEFILETYPE.typeNullShape Then
                    p = New CPoint
                    p.SetNull = True
                    ReadPoint = p
                End If
                FileGet(ChnShp, X)
                FileGet(ChnShp, Y)

                p = New CPoint
                p.X = X
                p.Y = Y
                ' Z and M are read as two doubles and dropped.
                If StripZPart Then
                    FileGet(ChnShp, X) 'throw away Z coordinate
                    FileGet(ChnShp, X) 'throw away M coordinate
                End If
                Return p
            Else
                VB.Err.Raise(VB.vbObjectError + 517, "CShapeFile::ReadPoint", "Index Record does not match main file Record")
            End If
        End If
        Exit Function
errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Function
    End Function

    Private Function ReadPolyLine(ByVal index As Integer) As CPolyLine
        Dim X As Double
        Dim Y As Double
        Dim ShapeType As Integer
        Dim NumParts As Integer
        Dim NumPoints As Integer
        Dim LastCycle As Integer
        Dim LastPoint As Integer
        Dim aParts() As Integer
        Dim aPart As CPart
        Dim PolyLine As CPolyLine
        Dim pos As Integer

        On Error GoTo errProc

        If FindOffset(index) Then
            With ShxRecordHeader
                pos = (.offset * 2) + 1
            End With
            GetRecordHeader(pos)
            If ShpRecordHeader.RecordNumber = index Then
                FileGet(ChnShp, ShapeType)

                If ShapeType <> mlShapeType Or ShapeType = SHAPEFILETYPE.typeNullShape Then
                    VB.Err.Raise(VB.vbObjectError + 526, "CShapeFile::ReadPolygon", "A shape type does not match main header type.")
                End If

                If ShapeType = SHAPEFILETYPE.typeNullShape Then
                    PolyLine = New CPolyLine
                    PolyLine.SetNull = True
                    ReadPolyLine = PolyLine
                End If
                PolyLine = New CPolyLine

                'Get the bounding box
                FileGet(ChnShp, X)
                PolyLine.Xmin = X
                FileGet(ChnShp, X)
                PolyLine.Ymin = X
                FileGet(ChnShp, X)
                PolyLine.Xmax = X
                FileGet(ChnShp, X)
                PolyLine.Ymax = X


                FileGet(ChnShp, NumParts)
                FileGet(ChnShp, NumPoints)
                ' 44 bytes are the type (4), the box (32) and the two counts (8); each part index
                ' adds 4 and each point adds 16. Example: 2 parts and 10 points need 212 bytes, so
                ' a ContentLength of at least 106 words. The check comes before ReDim so a corrupt
                ' count cannot size a huge array.
                If Not PartsFitRecord(NumParts, NumPoints, 44) Then
                    VB.Err.Raise(VB.vbObjectError + 530, "CShapeFile::ReadPolyLine", "The part or point count does not fit the record length.")
                End If
                ' With no parts, an empty polyline is returned and no points are read.
                If NumParts > 0 Then
                    ReDim aParts(NumParts - 1)
                    ' An array FileGet reads as many integers as the ReDim above allocated.
                    FileGet(ChnShp, aParts)
                    ' Indexes must lie between 0 and NumPoints and never decrease, so the loops
                    ' below cannot run backwards or past the point count.
                    If Not PartIndicesValid(aParts, NumPoints) Then
                        VB.Err.Raise(VB.vbObjectError + 530, "CShapeFile::ReadPolyLine", "The part index is out of range.")
                    End If

                    Dim j As Integer, i As Integer
                    For j = 0 To NumParts - 1
                        aPart = New CPart
                        If j <> NumParts - 1 Then
                            ' Each part runs up to the point before the next start. Example:
                            ' starts {0, 4} with 10 points give part 0 points 0 to 3 and part 1
                            ' points 4 to 9.
                            LastPoint = aParts(j + 1) - 1
                            For i = aParts(j) To LastPoint
                                FileGet(ChnShp, X)
                                FileGet(ChnShp, Y)
                                aPart.AddPoint(X, Y)
                            Next i
                        Else
                            LastCycle = aParts(j)
                            For i = LastCycle To NumPoints - 1
                                FileGet(ChnShp, X)
                                FileGet(ChnShp, Y)
                                aPart.AddPoint(X, Y)
                            Next i
                        End If
                        If StripZPart Then      ' we have to jump over Z part
                            ReDim StripArray((2 + NumPoints) * 2)
                            FileGet(ChnShp, StripArray)
                        End If
                        PolyLine.Add(aPart)
                    Next j
                End If
                ReadPolyLine = PolyLine
            Else
                VB.Err.Raise(VB.vbObjectError + 517, "CShapeFile::ReadPolyLine", "Index Record does not match main file Record")
            End If
        Else
            ' FindOffset returns False when the index entry would lie past the end of the .shx.
            VB.Err.Raise(VB.vbObjectError + 518, "CShapeFile::ReadPolyLine", "The offset read from index file is larger then the mainfile size")
        End If

        Exit Function

errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Function

    End Function

    Private Function ReadPolygon(ByVal index As Integer) As CPolygon
        Dim X As Double
        Dim Y As Double
        Dim ShapeType As Integer
        Dim NumParts As Integer
        Dim NumPoints As Integer
        Dim LastCycle As Integer
        Dim LastPoint As Integer
        Dim aParts() As Integer
        Dim aPolygon As CPolygon
        Dim aPoint As CPoint
        Dim aPart As CPart

        ' Purpose   : Reads a record from the file and transform it into a CShape
        '           : object.
        '           : This procedure still reads only one shape type, decided
        '           : at the ShpFileStruct creation.
        ' Inputs    : Index - The index of the Shx/Shp file to access
        ' Outputs   : The CShape object read in this record
        Dim pos As Integer

        On Error GoTo errProc
        '--
        'goto the right shape. throw error if does not exist!
        If FindOffset(index) Then
            With ShxRecordHeader
                pos = (.offset * 2) + 1
            End With
            GetRecordHeader(pos)
            If ShpRecordHeader.RecordNumber = index Then
                FileGet(ChnShp, ShapeType)
                '-- return null shape if necessary
                If ShapeType <> mlShapeType Or ShapeType = SHAPEFILETYPE.typeNullShape Then
                    VB.Err.Raise(VB.vbObjectError + 526, "CShapeFile::ReadPolygon", "A shape type does not match main header type.")
                End If
                '-- return null shape if necessary
                If ShapeType = SHAPEFILETYPE.typeNullShape Then
                    aPolygon = New CPolygon
                    aPolygon.SetNull = True
                    ReadPolygon = aPolygon
                End If
                '-- normally proceed as follows
                aPolygon = New CPolygon
                'Get the bounding box data
                FileGet(ChnShp, X)
                aPolygon.Xmin = X
                FileGet(ChnShp, X)
                aPolygon.Ymin = X
                FileGet(ChnShp, X)
                aPolygon.Xmax = X
                FileGet(ChnShp, X)
                aPolygon.Ymax = X

                FileGet(ChnShp, NumParts)
                FileGet(ChnShp, NumPoints)

                ' Same size check as in ReadPolyLine, run before the part array is allocated.
                If Not PartsFitRecord(NumParts, NumPoints, 44) Then
                    VB.Err.Raise(VB.vbObjectError + 530, "CShapeFile::ReadPolygon", "The part or point count does not fit the record length.")
                End If
                ReDim aParts(NumParts - 1)
                FileGet(ChnShp, aParts)
                If Not PartIndicesValid(aParts, NumPoints) Then
                    VB.Err.Raise(VB.vbObjectError + 530, "CShapeFile::ReadPolygon", "The part index is out of range.")
                End If

                Dim j As Integer, i As Integer

                For j = 0 To NumParts - 1
                    aPart = New CPart
                    If j <> NumParts - 1 Then
                        LastPoint = aParts(j + 1) - 1
                        For i = aParts(j) To LastPoint
                            aPoint = New CPoint
                            FileGet(ChnShp, X)
                            FileGet(ChnShp, Y)
                            aPart.AddPoint(X, Y)
                        Next i
                    Else
                        LastCycle = aParts(j)
                        For i = LastCycle To NumPoints - 1
                            aPoint = New CPoint
                            FileGet(ChnShp, X)
                            FileGet(ChnShp, Y)
                            aPart.AddPoint(X, Y)
                        Next i
                    End If

                    If StripZPart Then ' we have to jump over Z part
                        ReDim StripArray((2 + NumPoints) * 2)
                        FileGet(ChnShp, StripArray)
                    End If
                    aPolygon.Add(aPart)
                Next j
                ReadPolygon = aPolygon
            Else
                VB.Err.Raise(VB.vbObjectError + 517, "CShapeFile::ReadPolygon", "Index Record does not match main file Record")
            End If
        Else
            VB.Err.Raise(VB.vbObjectError + 518, "CShapeFile::ReadPolygon", "The offset read from index file is larger then the mainfile size")
        End If
        Exit Function
errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Function
    End Function

    Private Function ReadPolygonZ(ByVal index As Integer) As CPolygonZ
        Dim X As Double
        Dim Y As Double
        Dim Z As Double = 0
        Dim ShapeType As Integer
        Dim NumParts As Integer
        Dim NumPoints As Integer
        Dim LastCycle As Integer
        Dim LastPoint As Integer
        Dim aParts() As Integer
        Dim aPolygon As CPolygonZ
        Dim aPoint As CPoint
        Dim aPartZ As CPartZ
        Dim mVector() As Double
        Dim zVector() As Double
        ' Purpose   : Reads a record from the file and transform it into a CShape
        '           : object.
        '           : This procedure still reads only one shape type, decided
        '           : at the ShpFileStruct creation.
        ' Inputs    : Index - The index of the Shx/Shp file to access
        ' Outputs   : The CShape object read in this record
        Dim pos As Integer

        On Error GoTo errProc
        '--
        'goto the right shape. throw error if does not exist!
        If FindOffset(index) Then
            Dim j As Integer, i As Integer
            With ShxRecordHeader
                pos = (.offset * 2) + 1
            End With
            GetRecordHeader(pos)
            If ShpRecordHeader.RecordNumber = index Then
                FileGet(ChnShp, ShapeType)
                '-- return null shape if necessary
                If ShapeType <> mlShapeType Or ShapeType = SHAPEFILETYPE.typeNullShape Then
                    VB.Err.Raise(VB.vbObjectError + 526, "CShapeFile::ReadPolygon", "A shape type does not match main header type.")
                End If
                '-- return null shape if necessary
                If ShapeType = SHAPEFILETYPE.typeNullShape Then
                    aPolygon = New CPolygonZ
                    aPolygon.SetNull = True
                    ReadPolygonZ = aPolygon
                End If
                '-- normally proceed as follows
                aPolygon = New CPolygonZ
                'Get the bounding box data
                FileGet(ChnShp, X)
                aPolygon.Xmin = X
                FileGet(ChnShp, X)
                aPolygon.Ymin = X
                FileGet(ChnShp, X)
                aPolygon.Xmax = X
                FileGet(ChnShp, X)
                aPolygon.Ymax = X

                FileGet(ChnShp, NumParts)
                FileGet(ChnShp, NumPoints)

                If Not PartsFitRecord(NumParts, NumPoints, 44) Then
                    VB.Err.Raise(VB.vbObjectError + 530, "CShapeFile::ReadPolygon", "The part or point count does not fit the record length.")
                End If
                ReDim aParts(NumParts - 1)
                FileGet(ChnShp, aParts)
                If Not PartIndicesValid(aParts, NumPoints) Then
                    VB.Err.Raise(VB.vbObjectError + 530, "CShapeFile::ReadPolygon", "The part index is out of range.")
                End If


                For j = 0 To NumParts - 1
                    aPartZ = New CPartZ
                    If j <> NumParts - 1 Then
                        LastPoint = aParts(j + 1) - 1
                        For i = aParts(j) To LastPoint
                            aPoint = New CPoint
                            FileGet(ChnShp, X)
                            FileGet(ChnShp, Y)
                            aPoint.X = X
                            aPoint.Y = Y
                            aPartZ.AddPointZ(X, Y, Z)
                        Next i
                    Else
                        LastCycle = aParts(j)
                        For i = LastCycle To NumPoints - 1
                            aPoint = New CPoint
                            FileGet(ChnShp, X)
                            FileGet(ChnShp, Y)
                            aPoint.X = X
                            aPoint.Y = Y
                            aPartZ.AddPointZ(X, Y, Z)
                        Next i
                    End If
                    aPolygon.Add(aPartZ)
                Next j

                FileGet(ChnShp, X)
                aPolygon.Zmin = X
                FileGet(ChnShp, X)
                aPolygon.Zmax = X
                ReDim zVector(NumPoints - 1)
                FileGet(ChnShp, zVector)


                FileGet(ChnShp, X)
                aPolygon.Zmin = X
                FileGet(ChnShp, X)
                aPolygon.Zmax = X
                ReDim mVector(NumPoints - 1)
                FileGet(ChnShp, zVector)
                Return aPolygon
            Else
                VB.Err.Raise(VB.vbObjectError + 517, "CShapeFile::ReadPolygon", "Index Record does not match main file Record")
            End If
        Else
            VB.Err.Raise(VB.vbObjectError + 518, "CShapeFile::ReadPolygon", "The offset read from index file is larger then the mainfile size")
        End If
        Exit Function
errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Function
    End Function

    Private Function ReadMultiPoint(ByVal index As Integer) As CMultiPoint
        Dim X As Double
        Dim Y As Double
        Dim ShapeType As Integer
        Dim NumPoints As Integer
        Dim aMultiPoint As CMultiPoint
        Dim aPoint As CPoint
        Dim i As Integer

        ' Purpose   : Reads a record from the file and transform it into a CShape
        '           : object.
        '           : This procedure still reads only one shape type, decided
        '           : at the ShpFileStruct creation.
        ' Inputs    : Index - The index of the Shx/Shp file to access
        ' Outputs   : The CShape object read in this record

        On Error GoTo errProc

        If FindOffset(index) Then
            GetRecordHeader((ShxRecordHeader.offset * 2) + 1)
            If ShpRecordHeader.RecordNumber = index Then
                FileGet(ChnShp, ShapeType)
                '-- return null shape if necessary
                If ShapeType <> mlShapeType Or ShapeType = SHAPEFILETYPE.typeNullShape Then
                    VB.Err.Raise(VB.vbObjectError + 526, "C_ShapeFile::ReadPolys", "A shape type does not match main header type.")
                End If
                '-- return null shape if necessary
                If ShapeType = SHAPEFILETYPE.typeNullShape Then
                    aMultiPoint = New CMultiPoint
                    aMultiPoint.SetNull = True
                    ReadMultiPoint = aMultiPoint
                End If
                '-- normally proceed as follows
                aMultiPoint = New CMultiPoint
                'Get the bounding box data
                FileGet(ChnShp, X)
                aMultiPoint.Xmin = X
                FileGet(ChnShp, X)
                aMultiPoint.Ymin = X
                FileGet(ChnShp, X)
                aMultiPoint.Xmax = X
                FileGet(ChnShp, X)
                aMultiPoint.Ymax = X
                FileGet(ChnShp, NumPoints)
                ' 40 bytes are the type (4), the box (32) and the point count (4); there is no
                ' part array. Example: 3 points need 88 bytes, 44 words.
                If Not PartsFitRecord(0, NumPoints, 40) Then
                    VB.Err.Raise(VB.vbObjectError + 530, "C_ShapeFile::ReadMultiPoint", "The point count does not fit the record length.")
                End If
                For i = 0 To NumPoints - 1
                    aPoint = New CPoint
                    FileGet(ChnShp, X)
                    FileGet(ChnShp, Y)
                    aPoint.X = X
                    aPoint.Y = Y
                    aMultiPoint.Add(aPoint)
                Next i
                ReadMultiPoint = aMultiPoint
            Else
                VB.Err.Raise(VB.vbObjectError + 517, "CShape_IO::ReadMultiPoint", "Index Record does not match main file Record")
            End If
        Else
            VB.Err.Raise(VB.vbObjectError + 518, "C_ShapeFile::ReadMultiPoint", "The offset read from index file is larger then the mainfile size")
        End If
        Exit Function
errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Function
    End Function

    ''' <summary>
    ''' HeaderBytes is the fixed part of the content in bytes. ContentLength * 2 turns the record's
    ''' word count into bytes.
    ''' </summary>
    Private Function PartsFitRecord(ByVal NumParts As Integer, ByVal NumPoints As Integer, ByVal HeaderBytes As Integer) As Boolean
        ' Purpose   : Checks that the part and point counts fit in the
        '           : content length of the current record
        If NumParts < 0 Or NumPoints < 0 Then
            Return False
        End If
        ' CLng widening keeps a corrupt count from overflowing: 200,000,000 points * 16 is 3.2
        ' billion, beyond the Integer range.
        Return CLng(HeaderBytes) + CLng(NumParts) * 4 + CLng(NumPoints) * 16 <= CLng(ShpRecordHeader.ContentLength) * 2
    End Function

    ''' <summary>
    ''' An index equal to NumPoints is accepted and gives an empty part, as do two equal consecutive
    ''' indexes.
    ''' </summary>
    Private Function PartIndicesValid(ByRef aParts() As Integer, ByVal NumPoints As Integer) As Boolean
        ' Purpose   : Checks that the part start indexes are ascending
        '           : and lie within the point count
        Dim j As Integer
        For j = 0 To UBound(aParts)
            If aParts(j) < 0 Or aParts(j) > NumPoints Then
                Return False
            End If
            If j > 0 AndAlso aParts(j) < aParts(j - 1) Then
                Return False
            End If
        Next j
        Return True
    End Function

    Private Function FindOffset(ByVal RecordNumber As Integer) As Boolean
        ' Purpose   : Reads the position in the Shp file where
        '           : the record "RecordNumber" is stored
        ' Inputs    : RecordNumber - The record to locate
        ' Outputs   : True if the index is present in the .shx file
        Dim pos As Integer
        On Error GoTo errProc
        ' Entry n starts at byte 100 + (n - 1) * 8, plus one for one-based access, so record 3 is
        ' at 117. Both branches give 101 for record 1.
        If RecordNumber = 1 Then
            pos = FILESIZES.MainHeaderSize + 1
        Else
            pos = FILESIZES.MainHeaderSize + ((RecordNumber - 1) * FILESIZES.IndexRecSize) + 1
        End If
        ' FileLength * 2 is the .shx size in bytes. The 8-byte entry at pos ends at pos + 7, which
        ' must not pass that size.
        If pos > (ShxMainFileHeader.FileLength * 2) - 7 Then
            Return False
        End If
        FileGet(ChnShx, ShxRecordHeader, pos) ' In words!
        With ShxRecordHeader
            ' Both index fields are big-endian on disk.
            .offset = swap_32(.offset)
            .ContentLength = swap_32(.ContentLength)
        End With
        FindOffset = True

        Exit Function
errProc:
        Err.Source = "C_ShapeFile::FindOffset"
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    Private Function Swap_32OLD(ByRef n As Long) As Integer
        ' Purpose   : Swaps the bytes in a long integer.
        ' Inputs    : N - The Long to swap
        ' Outputs   : N with byte swapped
        Dim [Byte](4) As Long
        Dim lResult As Long
        On Error GoTo errProc

        [Byte](1) = n And &HFF
        [Byte](2) = (n And &HFF00&) / &H100
        [Byte](3) = (n And &HFF0000) / &H10000
        [Byte](4) = (n And &HFF000000) / &H1000000

        lResult = [Byte](1) * &H1000000
        lResult = ([Byte](2) * &H10000) Or lResult
        lResult = ([Byte](3) * &H100S) Or lResult
        lResult = ([Byte](4)) Or lResult
        Return lResult
        Exit Function
errProc:
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Function

    End Function

    ''' <summary>
    ''' Reverses the four bytes of a 32-bit value, converting between big-endian and little-endian.
    ''' Example: 9994 = &amp;H0000270A becomes &amp;H0A270000, and applying it again gives 9994
    ''' back.
    ''' </summary>
    Function swap_32(ByVal LongIn As Integer) As Integer
        ' Purpose   : Functions that correctly byte (and word?) swaps a 32 bits number

        Dim low_word As Object
        Dim hi_word As Short

        On Error GoTo errProc

        ' Brings the low half into -32768 to 32767 so ByteSwap sees it as a signed 16-bit word.
        If (LongIn And &HFFFF&) > &H7FFFS Then
            low_word = (LongIn And &HFFFF&) - &H10000
        Else
            low_word = LongIn And &HFFFF&
        End If
        ' Masking and integer division give the signed high half, which fits in a Short. For
        ' example, a masked value of -65536 gives -1.
        hi_word = (LongIn And &HFFFF0000) \ &H10000
        low_word = ByteSwap(low_word)
        hi_word = ByteSwap(hi_word)
        ' The swapped low half moves to the top and the swapped high half to the bottom. The
        ' &HFFFF& mask stops a negative bottom half from filling the top with ones.
        swap_32 = (low_word * &H10000) Or (hi_word And &HFFFF&)

        Exit Function
errProc:
        VB.Err.Raise(VB.Err.Number, VB.Err.Source, VB.Err.Description)
        Exit Function
    End Function

    ''' <summary>
    ''' Swaps the two bytes of a 16-bit word held in an Integer. Example: &amp;H270A becomes
    ''' &amp;H0A27.
    ''' </summary>
    Private Function ByteSwap(ByVal WordIn As Integer) As Integer
        ' PURPOSE   :   Function that byte swaps a 16 bits word
        Dim lo_byte As Integer
        Dim hi_byte As Integer
        Dim low_word As Long
        If WordIn < 0 Then ' In VB6, the shiftright operator must make sure
            ' that we don't shift in the left bit to a "1"
            hi_byte = (WordIn + 65536) \ 256
        Else
            hi_byte = WordIn \ 256
        End If
        lo_byte = WordIn And &HFFS
        ' The shifted low byte can exceed 32767. It is folded back to a negative value so the
        ' result stays within Short range; for example, &H80 * 256 = 32768 becomes -32768.
        low_word = lo_byte * 256L
        If low_word > 32767 Then
            lo_byte = low_word - 65536
        Else
            lo_byte = low_word
        End If
        ByteSwap = lo_byte Or hi_byte
    End Function

    Private Function WordSwap(ByVal LongIn As Long) As Long
        ' PURPOSE   : Not a function to byte swap a 32bits number,
        '               but used to word swap a long integer.
        Dim low_word
        Dim hi_word As Integer

        If (LongIn And &HFFFF&) > &H7FFFS Then
            low_word = (LongIn And &HFFFF&) - &H10000
        Else
            low_word = LongIn And &HFFFF&
        End If
        hi_word = (LongIn And &HFFFF0000) \ &H10000
        WordSwap = (low_word * &H10000) Or (hi_word And &HFFFF&)
    End Function
    ''' <summary>
    ''' FileLength is not set here; PutFileLength writes it after each record. FileCode is stored
    ''' pre-swapped because the structure is written as raw little-endian integers.
    ''' </summary>
    Private Sub PutMainHeaders()
        ' Purpose   : Writes the three main headers at the top of
        '           : Shp and Shx files
        ' Inputs    : None
        ' Outputs   : None
        On Error GoTo errProc

        With ShxMainFileHeader
            .FileCode = swap_32(shpFileCode)
            .version = 1000
            .ShapeType = mlShapeType
            .u1 = 0
            .u2 = 0
            .u3 = 0
            .u4 = 0
            .u5 = 0
            .BndBoxXmin = uExt.Xmin
            .BndBoxXmax = uExt.Xmax
            .BndBoxYmin = uExt.Ymin
            .BndBoxYmax = uExt.Ymax
            ' For types without Z, the header Z fields keep their current values, which are zero
            ' for a new instance.
            If mHasZ Then
                .BndBoxZmin = uExt.Zmin
                .BndBoxZmax = uExt.Zmax
            End If
            .BndBoxMmax = 0.0#
            .BndboxMmin = 0.0#
        End With

        With ShpMainFileHeader
            .FileCode = swap_32(shpFileCode)
            .version = 1000
            .ShapeType = mlShapeType
            .u1 = 0
            .u2 = 0
            .u3 = 0
            .u4 = 0
            .u5 = 0
            .BndBoxXmin = uExt.Xmin
            .BndBoxXmax = uExt.Xmax
            .BndBoxYmin = uExt.Ymin
            .BndBoxYmax = uExt.Ymax
            If mHasZ Then
                .BndBoxZmin = uExt.Zmin
                .BndBoxZmax = uExt.Zmax
            End If
            .BndBoxMmax = 0.0#
            .BndboxMmin = 0.0#
        End With
        ' Neither write gives a position, so each goes to the current file pointer.
        PutShpHdr(ShpMainFileHeader)
        FilePut(ChnShx, ShxMainFileHeader)
        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutMainHeaders"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub

    Private Sub PutNull()
        ' Purpose   : Writes Null Record
        ' Inputs    : None
        ' Outputs   : None
        On Error GoTo errProc

        '-- record hdrs
        Call PutRecHeaders(2)
        '-- content type
        Call PutShpLng(0, "NULL")
        ' Counted like any other record, so the next record number stays in step with the index.
        RecordCount = RecordCount + 1
        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutNull"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub
    ''' <summary>
    ''' Content is 5 * 2 = 10 words, 20 bytes: the 4-byte type and two 8-byte doubles. The record
    ''' headers go first because PutRecHeaders takes the record offset from the current .shp length.
    ''' </summary>
    Private Sub PutPoint(ByRef aPoint As CPoint)
        ' Purpose   : Writes a CPoint to disk
        ' Inputs    : aPoint - The CPoint to store
        ' Outputs   : None
        On Error GoTo errProc

        '-- record hdrs
        Call PutRecHeaders(5 * 2)

        '-- content type
        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(aPoint.X)
        Call PutShpDbl(aPoint.Y)
        ' Must run after the content is written, because the header file lengths are taken from
        ' LOF.
        PutFileLength(aPoint)
        Exit Sub
errProc:
        Err.Source = "C_ShapeFile::PutPoints"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub
    Private Sub PutPointZ(ByRef aPoint As CPointZ)
        ' Purpose   : Writes a CPoint to disk
        ' Inputs    : aPoint - The CPoint to store
        ' Outputs   : None
        On Error GoTo errProc

        '-- record hdrs
        Call PutRecHeaders(9 * 2)

        '-- content type
        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(aPoint.X)
        Call PutShpDbl(aPoint.Y)
        Call PutShpDbl(aPoint.Z)
        '-- the M Value, not exploited by this class: setting always to 0
        Call PutShpLng(0, "NULL")

        PutFileLength(aPoint)
        Exit Sub
errProc:
        Err.Source = "C_ShapeFile::PutPoints"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub
    Private Sub PutPolyLine(ByRef aShape As CPolyLine)
        ' Purpose   : Writes the CPolyLine object into the file
        ' Inputs    : aPolyLine - The CLine object to store
        ' Outputs   : None
        On Error GoTo errProc
        Dim TotPoints As Integer
        Dim FirstPoint As Integer
        Dim i As Integer
        Dim j As Integer

        Dim aPart As CPart
        Dim shp As _IShape

        shp = aShape
        Dim numParts As Integer

        ' A polyline with no parts writes nothing and does not count a record.
        numParts = aShape.Count
        If numParts = 0 Then
            Exit Sub
        End If
        Dim aPartsIndex() As Integer
        ReDim aPartsIndex(numParts - 1)
        ' Each part's start is the number of points before it. Example: parts of 5 and 3 points
        ' give starts {0, 5} and TotPoints 8.
        For Each aPart In aShape
            TotPoints = TotPoints + aPart.CountPkt()
            If i = 0 Then
                aPartsIndex(i) = 0
            Else
                aPartsIndex(i) = TotPoints - aPart.CountPkt()
            End If
            i = i + 1
        Next aPart

        Dim RecLen As Integer
        ' Content length in bytes: 44 fixed, 4 per part and 16 per point, so 2 parts and 8 points
        ' give 180 bytes, 90 words. The sum is always even, so halving it loses nothing.
        RecLen = ((numParts * 4) + (TotPoints * 16) + 44)
        Call PutRecHeaders(RecLen / 2)

        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(shp.Xmin)
        Call PutShpDbl(shp.Ymin)
        Call PutShpDbl(shp.Xmax)
        Call PutShpDbl(shp.Ymax)
        '-- num parts
        Call PutShpLng(numParts, "NUMPARTS")
        Call PutShpLng(TotPoints, "NUMPOINTS")

        Call PutShpLngArr(aPartsIndex)

        '-- normally we can output coordinates right here and right now
        For Each aPart In aShape
            FirstPoint = aPart.CountPkt
            ' Points are fetched with one-based positions 1 to CountPkt.
            For j = 1 To FirstPoint
                Call PutShpDbl(aPart.PointNX(j))
                Call PutShpDbl(aPart.PointNY(j))
            Next j
        Next aPart

        PutFileLength(aShape)
        Exit Sub

errProc:
        Err.Source = "CShapeFile::PutPolyLine"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

    Private Sub PutPolyLineZ(ByRef aShape As CPolyLineZ)
        ' Purpose   : Writes the CPolyLine object into the file
        ' Inputs    : aPolyLine - The CLine object to store
        ' Outputs   : None
        On Error GoTo errProc
        Dim TotPoints As Integer
        Dim FirstPoint As Integer
        Dim i As Integer
        Dim j As Integer

        Dim aPart As CPartZ
        Dim shp As _IShape

        Dim numParts As Integer

        numParts = aShape.Count
        If numParts = 0 Then
            Exit Sub
        End If
        shp = aShape
        Dim aPartsIndex() As Integer
        ReDim aPartsIndex(numParts - 1)
        For Each aPart In aShape
            TotPoints = TotPoints + aPart.CountPkt()
            If i = 0 Then
                aPartsIndex(i) = 0
            Else
                aPartsIndex(i) = TotPoints - aPart.CountPkt()
            End If
            i = i + 1
        Next aPart

        Dim RecLen As Integer
        ' 60 is 44 plus 16 for Zmin and Zmax; each point costs 24, 16 for XY and 8 for Z. One part
        ' of 4 points gives 160 bytes, 80 words. No M data is written.
        RecLen = ((numParts * 4) + (TotPoints * 24) + 60)
        Call PutRecHeaders(RecLen / 2)

        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(shp.Xmin)
        Call PutShpDbl(shp.Ymin)
        Call PutShpDbl(shp.Xmax)
        Call PutShpDbl(shp.Ymax)
        '-- num parts
        Call PutShpLng(numParts, "NUMPARTS")
        Call PutShpLng(TotPoints, "NUMPOINTS")

        Call PutShpLngArr(aPartsIndex)

        '-- normally we can output coordinates right here and right now
        For Each aPart In aShape
            FirstPoint = aPart.CountPkt
            For j = 1 To FirstPoint
                Call PutShpDbl(aPart.PointNX(j))
                Call PutShpDbl(aPart.PointNY(j))
            Next j
        Next aPart

        ' The Z range follows all XY pairs, then come the Z values in the same part and point
        ' order.
        Call PutShpDbl(shp.Zmin)
        Call PutShpDbl(shp.Zmax)

        For Each aPart In aShape
            FirstPoint = aPart.CountPkt
            For j = 1 To FirstPoint
                Call PutShpDbl(aPart.PointNZ(j))
            Next j
        Next aPart

        PutFileLength(aShape)
        Exit Sub

errProc:
        Err.Source = "CShapeFile::PutPolyLine"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

    Private Sub PutPolygon(ByRef aShape As CPolygon)
        ' Purpose   : Writes the CPolygon object into the file
        ' Inputs    : aPolygon - The CPolygon object to store
        ' Outputs   : None
        On Error GoTo errProc

        Dim TotPoints As Integer
        Dim FirstPoint As Integer
        Dim i As Integer
        Dim j As Integer
        Dim aPart As CPart
        Dim shp As _IShape

        shp = aShape
        Dim numParts As Integer

        numParts = aShape.Count
        TotPoints = 0
        Dim aPartsIndex() As Integer
        ReDim aPartsIndex(numParts - 1)
        For Each aPart In aShape
            TotPoints = TotPoints + aPart.CountPkt()
            If i = 0 Then
                aPartsIndex(i) = 0
            Else
                aPartsIndex(i) = TotPoints - aPart.CountPkt()
            End If
            i = i + 1
        Next aPart

        Dim RecLen As Integer
        RecLen = ((numParts * 4) + (TotPoints * 16) + 44)
        Call PutRecHeaders(RecLen / 2)

        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(shp.Xmin)
        Call PutShpDbl(shp.Ymin)
        Call PutShpDbl(shp.Xmax)
        Call PutShpDbl(shp.Ymax)
        '-- num parts
        Call PutShpLng(numParts, "NUMPARTS")
        '-- num points
        Call PutShpLng(TotPoints, "NUMPOINTS")
        Call PutShpLngArr(aPartsIndex)

        '-- normally we can output coordinates right here and right now
        For Each aPart In aShape
            FirstPoint = aPart.CountPkt
            For j = 1 To FirstPoint
                Call PutShpDbl(aPart.PointNX(j))
                Call PutShpDbl(aPart.PointNY(j))
            Next j
        Next aPart

        PutFileLength(aShape)

        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutPolygon"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub


    Private Sub PutPolygonZ(ByRef aShape As CPolygonZ)
        ' Purpose   : Writes the CPolygon object into the file
        ' Inputs    : aPolygon - The CPolygon object to store
        ' Outputs   : None
        On Error GoTo errProc

        Dim TotPoints As Integer
        Dim FirstPoint As Integer
        Dim i As Integer
        Dim j As Integer
        Dim aPart As CPartZ
        Dim shp As _IShape

        Dim numParts As Integer

        numParts = aShape.Count
        If numParts = 0 Then
            Exit Sub
        End If
        shp = aShape
        Dim aPartsIndex() As Integer
        ReDim aPartsIndex(numParts - 1)
        For Each aPart In aShape
            TotPoints = TotPoints + aPart.CountPkt()
            If i = 0 Then
                aPartsIndex(i) = 0
            Else
                aPartsIndex(i) = TotPoints - aPart.CountPkt()
            End If
            i = i + 1
        Next aPart

        Dim RecLen As Integer
        ' Same layout as PutPolyLineZ: 60 fixed bytes, 4 per part, 24 per point.
        RecLen = ((numParts * 4) + (TotPoints * 24) + 60)
        Call PutRecHeaders(RecLen / 2)

        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(shp.Xmin)
        Call PutShpDbl(shp.Ymin)
        Call PutShpDbl(shp.Xmax)
        Call PutShpDbl(shp.Ymax)
        '-- num parts
        Call PutShpLng(numParts, "NUMPARTS")
        '-- num points
        Call PutShpLng(TotPoints, "NUMPOINTS")
        Call PutShpLngArr(aPartsIndex)

        '-- normally we can output coordinates right here and right now
        For Each aPart In aShape
            FirstPoint = aPart.CountPkt
            For j = 1 To FirstPoint
                Call PutShpDbl(aPart.PointNX(j))
                Call PutShpDbl(aPart.PointNY(j))
            Next j
        Next aPart

        '-- Z part
        Call PutShpDbl(shp.Zmin)
        Call PutShpDbl(shp.Zmax)
        For Each aPart In aShape
            FirstPoint = aPart.CountPkt
            For j = 1 To FirstPoint
                Call PutShpDbl(aPart.PointNZ(j))
            Next j
        Next aPart
        PutFileLength(aShape)
        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutPolygon"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

    Private Sub PutMultiPoint(ByRef aShape As CMultiPoint)
        ' Purpose   : Writes the CMultipoint object in the file
        ' Inputs    : aMultiPoint - The CMultiPoint object to store
        ' Outputs   : None
        On Error GoTo errProc

        Dim aPoint As CPoint
        Dim shp As _IShape

        shp = aShape

        Dim numPoints As Integer

        numPoints = aShape.Count
        Dim RecLen As Integer

        ' 40 fixed bytes plus 16 per point, so 3 points give 88 bytes, 44 words. An empty
        ' multipoint still writes a 40-byte record.
        RecLen = (numPoints * 16) + 40
        '-- record hdrs
        Call PutRecHeaders(RecLen / 2)

        Call PutShpLng(mlShapeType, "SHAPETYPE")
        Call PutShpDbl(shp.Xmin)
        Call PutShpDbl(shp.Ymin)
        Call PutShpDbl(shp.Xmax)
        Call PutShpDbl(shp.Ymax)
        Call PutShpLng(numPoints, "NUMPOINTS")

        For Each aPoint In aShape
            Call PutShpDbl(aPoint.X)
            Call PutShpDbl(aPoint.Y)
        Next aPoint
        PutFileLength(aShape)
        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutMultiPoints"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Called from PutFileLength after RecordCount was raised, so a count of 1 means the shape just
    ''' written is the first. The headers are rewritten only when the extent changed.
    ''' </summary>
    Private Sub PutExtent(ByRef aShape As Object)
        ' Purpose : changes the extent of the CShapeFile to take the new
        '           extent of aShape into account
        Dim bNewExtentDefined As Boolean
        On Error GoTo errProc

        Dim shp As _IShape

        shp = aShape

        With uExt
            If RecordCount = 1 Then
                'set extent for first data point
                .Xmin = shp.Xmin
                .Xmax = shp.Xmax
                .Ymax = shp.Ymax
                .Ymin = shp.Ymin
                If mHasZ Then
                    .Zmin = shp.Zmin
                    .Zmax = shp.Zmax
                End If
                bNewExtentDefined = True
            Else
                'update extent for subsequent data point
                ' A shape can widen both ends at once, so each bound is checked on its own.
                If shp.Xmin < .Xmin Then
                    .Xmin = shp.Xmin
                    bNewExtentDefined = True
                End If
                If shp.Xmax > .Xmax Then
                    .Xmax = shp.Xmax
                    bNewExtentDefined = True
                End If
                If shp.Ymax > .Ymax Then
                    .Ymax = shp.Ymax
                    bNewExtentDefined = True
                End If
                If shp.Ymin < .Ymin Then
                    .Ymin = shp.Ymin
                    bNewExtentDefined = True
                End If
                If mHasZ Then
                    If shp.Zmax > .Zmax Then
                        .Zmax = shp.Zmax
                        bNewExtentDefined = True
                    End If
                    If shp.Zmin < .Zmin Then
                        .Zmin = shp.Zmin
                        bNewExtentDefined = True
                    End If
                End If
            End If
        End With
        'If new extent defined write to both file headers
        If bNewExtentDefined Then
            With uExt
                'write to Shp file
                FilePut(ChnShp, .Xmin, HEADEROFFSETS.eXmin)
                FilePut(ChnShp, .Xmax, HEADEROFFSETS.eXmax)
                FilePut(ChnShp, .Ymin, HEADEROFFSETS.eYmin)
                FilePut(ChnShp, .Ymax, HEADEROFFSETS.eYmax)
                'write to Shx file
                FilePut(ChnShx, .Xmin, HEADEROFFSETS.eXmin)
                FilePut(ChnShx, .Xmax, HEADEROFFSETS.eXmax)
                FilePut(ChnShx, .Ymin, HEADEROFFSETS.eYmin)
                FilePut(ChnShx, .Ymax, HEADEROFFSETS.eYmax)
                If mHasZ Then
                    'write to Shp file
                    FilePut(ChnShp, .Zmin, HEADEROFFSETS.eZmin)
                    FilePut(ChnShp, .Zmax, HEADEROFFSETS.eZmax)
                    'write to Shx file
                    FilePut(ChnShx, .Zmin, HEADEROFFSETS.eZmin)
                    FilePut(ChnShx, .Zmax, HEADEROFFSETS.eZmax)
                End If
            End With
        End If

        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutExtent"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

    ' Purpose   : Procedure to change the extent of the CShapeFile
    '           : and Shx file if they do not include a new XYZ point
    '           : This avoids instantiating Point object and passing Xmin and Xmax for XYZ.
    ' Inputs    : XYZ Coordinates Of point being added
    ' Outputs   : None
    Private Sub PutExtentXYZ(ByRef X As Double, ByRef Y As Double, Optional ByRef Z As Double = Nothing)
        'See if 3rd Dimension to add to Extent
        Dim bNewExtentDefined As Boolean
        Dim bContains3rdDim As Boolean = Not IsNothing(Z)

        On Error GoTo errProc
        With uExt
            If RecordCount = 1 Then
                'set extent to the cordinate of first data point
                .Xmin = X
                .Xmax = X
                .Ymin = Y
                .Ymax = Y
                .Zmin = Z
                .Zmax = Z
                bNewExtentDefined = True
            Else
                'update extent from the coordinates of subsequent data points
                If X < .Xmin Then
                    .Xmin = X
                    bNewExtentDefined = True
                ElseIf X > .Xmax Then
                    .Xmax = X
                    bNewExtentDefined = True
                End If

                If Y > .Ymax Then
                    .Ymax = Y
                    bNewExtentDefined = True
                ElseIf Y < .Ymin Then
                    .Ymin = Y
                    bNewExtentDefined = True
                End If

                If bContains3rdDim Then
                    If Z > .Zmax Then
                        .Zmax = Z
                        bNewExtentDefined = True
                    ElseIf Z < .Zmin Then
                        .Zmin = Z
                        bNewExtentDefined = True
                    End If
                End If
            End If
        End With

        'If new extent defined write to both file headers
        If bNewExtentDefined Then
            'write to Shp file
            With uExt
                FilePut(ChnShp, .Xmin, HEADEROFFSETS.eXmin)
                FilePut(ChnShp, .Xmax, HEADEROFFSETS.eXmax)
                FilePut(ChnShp, .Ymin, HEADEROFFSETS.eYmin)
                FilePut(ChnShp, .Ymax, HEADEROFFSETS.eYmax)
                If bContains3rdDim Then
                    FilePut(ChnShp, .Zmin, HEADEROFFSETS.eZmin)
                    FilePut(ChnShp, .Zmax, HEADEROFFSETS.eZmax)
                End If

                'write to Shx file
                FilePut(ChnShx, .Xmin, HEADEROFFSETS.eXmin)
                FilePut(ChnShx, .Xmax, HEADEROFFSETS.eXmax)
                FilePut(ChnShx, .Ymin, HEADEROFFSETS.eYmin)
                FilePut(ChnShx, .Ymax, HEADEROFFSETS.eYmax)
                If bContains3rdDim Then
                    FilePut(ChnShx, .Zmin, HEADEROFFSETS.eZmin)
                    FilePut(ChnShx, .Zmax, HEADEROFFSETS.eZmax)
                End If
            End With
        End If

        Exit Sub
errProc:
        Err.Source = "CShapeFile::PutExtent"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

    ' Purpose   : Procedure to store a record starting at byte position offset
    ' Inputs    : offset - The position in the file
    ' Outputs   : None
    Private Sub GetRecordHeader(ByRef offset As Integer)
        On Error GoTo errProc
        FileGet(ChnShp, ShpRecordHeader, offset)
        With ShpRecordHeader
            .ContentLength = swap_32(.ContentLength)
            .RecordNumber = swap_32(.RecordNumber)
        End With
        Exit Sub
errProc:
        Err.Source = "C_ShapeFile::GetRecordHeader"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub
    Private Sub Class_Initialize_Renamed()
        On Error GoTo errProc
        ' initialize flags
        ShpIsOpen = False
        ShxIsOpen = False
        ' These setters write the module-wide values, so creating any instance resets them for
        ' every instance.
        IsEnsureClockWise = False
        IsRejectCrossingPolygon = False
        MaxClosePolygonDistance = 0
        Exit Sub
errProc:
        Err.Source = "C_ShapeFile::Class_Initialize"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
    ''' <summary>
    ''' An ordinary public method, so callers must call it themselves to close both files.
    ''' </summary>
    Public Sub Class_Terminate_Renamed()
        '-----------------------------------------------------------------------
        ' ClassTerminate
        '-----------------------------------------------------------------------
        On Error GoTo errProc
        ' Close both file
        FileClose(ChnShp)
        ShpIsOpen = False
        FileClose(ChnShx)
        ShxIsOpen = False

        Exit Sub
errProc:
        Err.Source = "C_ShapeFile::Class_Terminate"
        Err.Raise(Err.Number, Err.Source, Err.Description)
        Exit Sub
    End Sub

    ' Purpose   : Stores in the Shx the byte length of the last Shp record
    '           : Stores in the Shp file the record hdrs
    ' Inputs    : lContentLength - The Length of the Record's Content
    ' Outputs   : None
    Private Sub PutRecHeaders(ByRef lContentLength As Integer)
        ' lContentLength is the content size in 16-bit words, without the 8-byte record header.
        ' The .shx entry takes its offset from the .shp length before the .shp record header is
        ' appended; reversing the order would shift the offset by 4 bytes. Example: the first
        ' record in a fresh .shp gets offset 100 / 2 = 50 words.
        Dim lv As Integer
        'write content length swapped (big endian)
        lv = swap_32(lContentLength)
        '-- where is the offset
        FilePut(ChnShx, swap_32(LOF(ChnShp) / 2), LOF(ChnShx) + 1)
        ' The content length follows the offset at the file pointer, completing the 8-byte .shx
        ' entry.
        FilePut(ChnShx, lv)
        '-- where is the offset
        PutShpRecHdr(LOF(ChnShp) + 1, RecordCount + 1)
        ' The record number was just written at LOF + 1, so this length lands directly after it.
        PutShpLngSwp(lContentLength, "CONTENTLENGTH")
        Exit Sub

    End Sub

    ' Purpose   : Stores in the Shp file the record length, and
    '           : changes the Shx and Shp extent if necessary
    ' Inputs    : aShape - The shape just written
    ' Outputs   : None
    Private Sub PutFileLength(ByRef aShape As Object)

        'le 2 significa che il file len lo calcolo che il numero che
        ' i devono sapere si deve memorizzare in paroleapiu` grandi (4 invece che 2)

        FilePut(ChnShp, swap_32(LOF(ChnShp) / 2), HEADEROFFSETS.FileLength)
        ' File lengths are in 16-bit words, big-endian, at byte 25 of each header. Example: after
        ' one point the .shp is 100 + 8 + 20 = 128 bytes (64 words) and the .shx is 108 bytes (54
        ' words).
        FilePut(ChnShx, swap_32(LOF(ChnShx) / 2), HEADEROFFSETS.FileLength)

        ' RecordCount rises before PutExtent, which takes a count of 1 to mean the first record.
        RecordCount = RecordCount + 1
        PutExtent(aShape)
    End Sub

    ''' <summary>
    ''' Writes typePointZ without comparing it with the file type. Content is 18 words, 36 bytes:
    ''' the type plus X, Y, Z and an M double.
    ''' </summary>
    Public Sub AddPointZ(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        Call PutRecHeaders(9 * 2)
        Call PutShpLng(SHAPEFILETYPE.typePointZ, "SHAPETYPE")
        Call PutShpDbl(X)
        Call PutShpDbl(Y)
        Call PutShpDbl(Z)
        '-- the M Value, always 0
        Call PutShpDbl(0.0#)
        PutFileLengthXYZ(X, Y, Z)
    End Sub

    ''' <summary>
    ''' Writes typePoint without comparing it with the file type; the content is 20 bytes.
    ''' </summary>
    Public Sub AddPoint(ByRef X As Double, ByRef Y As Double)
        Call PutRecHeaders(5 * 2)
        Call PutShpLng(SHAPEFILETYPE.typePoint, "SHAPETYPE")
        Call PutShpDbl(X)
        Call PutShpDbl(Y)
        PutFileLengthXYZ(X, Y)
    End Sub

    ' Purpose   : Stores in the Shp file the record length, and
    '           : changes the Shx and Shp extent if necessary
    ' Inputs    : X, Y, Z - The coordinates of the point just written
    ' Outputs   : None
    Private Sub PutFileLengthXYZ(ByRef X As Double, ByRef Y As Double, Optional ByRef Z As Double = Nothing)
        ' Same steps as PutFileLength, but the extent is widened from the coordinates instead of
        ' from a shape object.
        FilePut(ChnShp, swap_32(LOF(ChnShp) / 2), HEADEROFFSETS.FileLength)
        FilePut(ChnShx, swap_32(LOF(ChnShx) / 2), HEADEROFFSETS.FileLength)

        RecordCount = RecordCount + 1
        PutExtentXYZ(X, Y, Z)
    End Sub

    ''this part is dedicated to put format of data contents
    Private Sub PutShpDbl(ByRef d As Double)
        ' The formatted text only feeds the trace; the file receives the full 8-byte double.
        DumpPut(8, "dbl", Format$(d, "0.000"))
        FilePut(ChnShp, d)

    End Sub
    ' Purpose   : Stores in the Shp file the parameter d
    ' Inputs    : double to be stored
    ' Outputs   : None
    Private Sub PutShpLng(ByRef l As Integer, Optional ByRef sComment As String = "")
        DumpPut(4, "lng", CStr(l), sComment)
        ' FilePut writes the Integer little-endian, as the record content needs.
        FilePut(ChnShp, l)
    End Sub
    ' Purpose   : Stores in the Shp file the parameter l
    ' Inputs    : long integer to be stored
    ' Outputs   : None
    Private Sub PutShpLngSwp(ByRef l As Integer, Optional ByRef sComment As String = "")
        ' The trace shows the length in bytes, while the file gets the word count big-endian.
        DumpPut(4, "swp", CStr(l * 2), sComment)
        FilePut(ChnShp, swap_32((l)))
    End Sub
    Private Sub PutShpLngArr(ByRef l() As Integer)
        ' l must hold at least one element, since its last entry is read for the trace.
        DumpPut((UBound(l) + 1) * 4, "lngarr", CStr(l(UBound(l))) & " LEN:" & CStr(UBound(l)))
        FilePut(ChnShp, l)
    End Sub

    Private Sub PutShpRecHdr(ByRef l1 As Integer, ByRef l2 As Integer)
        ' l1 is a one-based byte position and l2 the record number, written big-endian.
        DumpPut(4, "rec", CStr(l2) & " POS:" & CStr(l1))
        FilePut(ChnShp, swap_32(l2), l1)
    End Sub

    Private Sub PutShpHdr(ByRef hdr As T_MainFileHeader)
        DumpPut(Len(hdr), "hdr", "###")
        FilePut(ChnShp, hdr)
    End Sub

    Private Sub DumpPut(ByRef lLen As Integer, ByRef sType As String, ByRef sValue As String, Optional ByRef sComment As String = "")
        ' Trace only. Debug.Print calls are compiled away in release builds, but these strings are
        ' still built on every write.
        DebugPrint(Join(New Object() {CStr(lLen), sType, sValue, sComment}, vbTab))
    End Sub
End Class
