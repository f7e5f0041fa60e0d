' mMaterial mirrors one row of the MMaterialsTab table in MBuilder's dataset, keeping the
' material's properties in memory and copying them to and from that row. The MBlock-only
' constructor creates and adds a new row. The (MBlock, DataRow) constructor loads an existing row
' and also registers the object in MBuilder.MMaterials. Property edits reach the row only through
' UpdateRow, and reach the database only through Save. Image decodes the Base64 property into a
' picture, optionally laid over a solid colour, and Add turns that picture into an Eyeshot
' material on a model.
Option Compare Text

Imports Telerik.WinControls.Data

Public Class mMaterial


    ' Public Properties
    '===========================================================

    Public Property BlockId As Guid
    Public Property MaterialId As Guid
    Public Property Sequence As Integer
    Public Property Material As String
    Public Property Description As String
    Public Property Base64 As String
    Public Property Width As Double
    Public Property Height As Double
    Public Property ScaleX As Double
    Public Property ScaleY As Double
    Public Property SeriesId As Guid

    Public Property LayerId As Guid


    ' References
    '===========================================================
    Public MBuilder As mBuilder

    Public MBlock As mBlock

    Public DataRow As DataRow


    ' Constructors
    '===========================================================
    Public Sub New()

    End Sub

    ' New mMaterial (with default properties)
    '  - the following relationships are required and should be specified
    '  - MBuilder relationship will be set automatically from MBlock.MBuilder
    Public Sub New(MBlock As mBlock)
        Try
            ' Set required references and relationships
            ' MBuilder will be set automatically once MBlock is set
            Me.MBlock = MBlock
            ' MBuilder is taken from the block, so MBlock must not be Nothing. Otherwise the
            ' exception is shown in a message box and the object is left only partly set up.
            MBuilder = MBlock.MBuilder

            ' Define unique keys
            BlockId = MBlock.BlockId
            ' A fresh Guid is the new material's own key, while BlockId ties it to the owning
            ' block.
            MaterialId = Guid.NewGuid

            ' Set default properties
            Sequence = 0
            Material = "New Material"

            ' Add row to MBuilder.MBuilderDataSet.MMaterialsTab
            DataRow = MBuilder.MBuilderDataSet.MMaterialsTab.NewRow()
            ' The row is filled before it is added to the table, so it enters Rows already
            ' carrying its keys and defaults. Unlike the loading constructor, this one does not
            ' add the object to MBuilder.MMaterials.
            UpdateRow()
            MBuilder.MBuilderDataSet.MMaterialsTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ' Load (from mBuilderDataObject row)
    Public Sub New(MBlock As mBlock, DataRow As DataRow)
        ' Load has its own Try block, so a failure while reading the row is reported there and the
        ' object is still added to MBuilder.MMaterials.
        Try
            ' Set required references and relationships
            ' MBuilder will be set automatically once MBlock is set
            Me.MBlock = MBlock
            MBuilder = MBlock.MBuilder

            ' Load properties from DataRow
            Load(DataRow)

            ' Add material to MBuilder.MMaterials
            MBuilder.MMaterials.Add(Me)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub


    ' Interface
    '===========================================================
    Public Sub Load(DataRow As DataRow)
        '------------------------------------------------------------------------------------------------------------------------------
        '   Description:
        '   This routine loads material properties from the associated MBuilderDB.MMaterials record.
        '------------------------------------------------------------------------------------------------------------------------------
        Try
            ' Set reference
            Me.DataRow = DataRow

            ' Load properties from DataRow
            BlockId = Utilities.Strings.nz(DataRow("BlockId"), Guid.Empty)
            MaterialId = Utilities.Strings.nz(DataRow("MaterialId"), Guid.Empty)
            ' Each column is given a fallback for nz: Guid.Empty for keys, -999 for the numeric
            ' columns, an empty string for text, and 1 for the scales.
            Sequence = Utilities.Strings.nz(DataRow("Sequence"), -999)
            Material = Utilities.Strings.nz(DataRow("Material"), "")
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            Base64 = Utilities.Strings.nz(DataRow("Base64"), "")
            Width = Utilities.Strings.nz(DataRow("Width"), -999)
            Height = Utilities.Strings.nz(DataRow("Height"), -999)
            ScaleX = Utilities.Strings.nz(DataRow("ScaleX"), 1)
            ' A scale of zero or below is forced to 1.0, so a stored 0 or -999 both load as 1.0.
            ' This also covers the -999 that UpdateRow may write for a scale.
            If ScaleX <= 0.0 Then ScaleX = 1.0
            ScaleY = Utilities.Strings.nz(DataRow("ScaleY"), 1)
            If ScaleY <= 0.0 Then ScaleY = 1.0
            SeriesId = Utilities.Strings.nz(DataRow("SeriesId"), Guid.Empty)

            LayerId = Utilities.Strings.nz(DataRow("LayerId"), Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Every property is written on each call, whether it changed or not. DataRow must already be
    ''' set, by a constructor or by Load.
    ''' </summary>
    Public Sub UpdateRow()
        '------------------------------------------------------------------------------------------------------------------------------
        '   Description:
        '   This routine updates any changed material properties in the associated MBuilderDB.MMaterials row.
        '------------------------------------------------------------------------------------------------------------------------------
        Try
            ' load properties to DataRow
            DataRow("BlockId") = Utilities.Strings.nulv(BlockId, Guid.Empty)
            DataRow("MaterialId") = Utilities.Strings.nulv(MaterialId, -999)
            DataRow("Sequence") = Utilities.Strings.nulv(Sequence, -999)
            DataRow("Material") = Utilities.Strings.nulv(Material, "")
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("Base64") = Utilities.Strings.nulv(Base64, "")
            DataRow("Width") = Utilities.Strings.nulv(Width, -999)
            DataRow("Height") = Utilities.Strings.nulv(Height, -999)
            DataRow("ScaleX") = Utilities.Strings.nulv(ScaleX, -999)
            DataRow("ScaleY") = Utilities.Strings.nulv(ScaleY, -999)
            DataRow("SeriesId") = Utilities.Strings.nulv(SeriesId, Guid.Empty)

            DataRow("LayerId") = Utilities.Strings.nulv(LayerId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Function Copy() As mMaterial
        '------------------------------------------------------------------------------------------------------------------------------
        '   Description:
        '   This routine creates a copy of this material as a new mMaterial object
        '------------------------------------------------------------------------------------------------------------------------------
        Dim message As String = ""

        Try
            ' create new MMaterial object that is a copy of this MMaterial
            Copy = New mMaterial(MBlock)
            ' ItemArray copies every column value of this row into the copy's row, overwriting the
            ' defaults the constructor wrote. Load then reads them back into the copy's
            ' properties, so for a moment the copy holds the original MaterialId until a new one
            ' is assigned below.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.MaterialId = Guid.NewGuid()
            ' For example, a material named "Brick" produces a copy named "Brick Copy". UpdateRow
            ' then writes the new id and name into the copy's row.
            Copy.Material = Material + " Copy"
            Copy.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the caller receives Nothing instead of a partly built copy.
            Copy = Nothing

        End Try

    End Function

    Public Sub Delete()
        '------------------------------------------------------------------------------------------------------------------------------
        '   Description:
        '   This routine deletes this material's row from the MMaterials table
        '------------------------------------------------------------------------------------------------------------------------------
        Try
            ' The row is deleted through ADO.NET DataRow.Delete, but this object stays in
            ' MBuilder.MMaterials and keeps its reference to the row.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Unlike most members there is no Try block here, so an exception from the dataset's Save
    ''' reaches the caller.
    ''' </summary>
    Public Sub Save()
        '------------------------------------------------------------------------------------------------------------------------------
        '   Description:
        '   This routine saves this material to the database
        '------------------------------------------------------------------------------------------------------------------------------

        ' Update DataRow
        UpdateRow()

        ' save to database
        MBuilder.MBuilderDataSet.Save(Nothing)

    End Sub

    ''' <summary>
    ''' The returned predicate captures MaterialId for use with any method that takes a Predicate(Of
    ''' mMaterial).
    ''' </summary>
    Public Shared Function FindByMaterialId(MaterialId As Guid) As Predicate(Of mMaterial)

        Return Function(MMaterial2 As mMaterial)
                   Return MaterialId = MMaterial2.MaterialId
               End Function

    End Function

    ''' <summary>
    ''' Option Compare Text at the top of the file makes this = a text comparison, so "brick"
    ''' matches "Brick".
    ''' </summary>
    Public Shared Function FindByMaterial(Material As String) As Predicate(Of mMaterial)

        Return Function(MMaterial2 As mMaterial)
                   Return Material = MMaterial2.Material
               End Function

    End Function

    Public Function Image() As System.Drawing.Image
        '------------------------------------------------------------------------------------------------------------------------------
        '   Description:
        '   This function generates a .NET Drawing.Image object from the base64 encoded image stored 
        '   in the MBuilderDB.MMaterialsTab.Base64 field.
        '------------------------------------------------------------------------------------------------------------------------------
        Try
            ' Base64 is decoded on every call. If decoding fails, the function returns Nothing.
            Image = Utilities.Images.ImageFromBase64String(Base64)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Image = Nothing

        End Try

    End Function

    ''' <summary>
    ''' The decoded picture is drawn onto a new 32-bit ARGB bitmap of the same size that was first
    ''' filled with Color. Fully transparent pixels therefore show Color, and partly transparent
    ''' ones blend with it.
    ''' </summary>
    Public Function Image(Color As System.Drawing.Color) As System.Drawing.Image
        Dim image_ As System.Drawing.Image
        Dim bitmap As System.Drawing.Bitmap
        Dim graphics As System.Drawing.Graphics

        Try
            image_ = Utilities.Images.ImageFromBase64String(Base64)

            bitmap = New System.Drawing.Bitmap(image_.Width, image_.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            graphics = System.Drawing.Graphics.FromImage(bitmap)
            ' The fill must come before DrawImage; in the other order the solid rectangle would
            ' cover the picture.
            graphics.FillRectangle(New System.Drawing.SolidBrush(Color), New System.Drawing.Rectangle(0, 0, bitmap.Width, bitmap.Height))
            graphics.DrawImage(image_, 0, 0)
            ' The decoded image and the Graphics are disposed here, and only the composed bitmap
            ' is returned.
            image_.Dispose()
            graphics.Dispose()

            Image = bitmap

        Catch ex As Exception
            MsgBox(ex.ToString)
            Image = Nothing

        End Try

    End Function

    Public Sub Add(Model As devDept.Eyeshot.Model, Color As System.Drawing.Color)
        Dim Material_ As devDept.Graphics.Material

        Try
            ' The Eyeshot material takes its name from the Material property and its texture from
            ' the colour-backed image.
            Material_ = New devDept.Graphics.Material(Material, Image(Color))
            ' The check is made by the name string, so a model that already holds a material of
            ' that name keeps it, and the object just built is not added.
            If Not Model.Materials.Contains(Material) Then Model.Materials.Add(Material_)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub


End Class
