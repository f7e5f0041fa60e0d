' A collection of string and value helpers that the rest of the program calls directly. They cover
' substring replacement and removal, padding, quote-aware field splitting, mapping empty or null
' values to defaults or DBNull, numeric formatting with "." as the decimal mark, and escaping for
' XML, DXF text, HTML, JavaScript and SQL text. Further helpers parse paths and "name:value" or
' name="value" strings, run a gzip plus Base64 round trip, and format and check dotted numbers.
' Many of them build on change for in-place replacement and on nz for null defaults, and GetFont
' reads back the attribute string SetFont writes through GetAttributevalue. The only state kept
' between calls is the decimal separator that DblValue caches on its first call.
Option Compare Text

Imports System.Math
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Web
Imports System.IO
Imports System.IO.Compression


''' <summary>
''' Option Compare Text applies to the whole file, so every string =, Like and InStr without its own
''' compare argument in this module is case-insensitive; "YES" and "yes" compare equal.
''' </summary>
Public Module Strings


    ''' <summary>
    ''' Replaces every case-insensitive match of s1 in strg in place and returns the new length.
    ''' After each replacement the search resumes just past the inserted text, so the inserted text
    ''' is never rescanned: changing "-" to "--" in "a-b-c" gives "a--b--c" and returns 7. An empty
    ''' s1 leaves strg as it is and returns its length.
    ''' </summary>
    Public Function change(ByRef strg As String, ByVal s1 As String, ByVal s2 As String) As Integer

        'substituerer alle figomme s1 med s2 i str
        'changes - all figomme are relaced
        Dim i As Integer
        Dim s5, s6 As String
        Dim lstrg, ls1, ls2 As Integer
        lstrg = Len(strg)
        ls1 = Len(s1)
        ls2 = Len(s2)
        If s1 = "" Then GoTo 100
        i = InStr(1, strg, s1, vbTextCompare)
        Do While i > 0
            s5 = Mid(strg, 1, i - 1)
            s6 = Mid(strg, i + ls1)
            strg = s5 & s2 & s6
            ' Starting at i + ls2 is what stops a replacement that contains s1 from matching
            ' again: "aa" with "a" -> "aa" ends as "aaaa" after two steps instead of growing
            ' forever.
            i = InStr(i + ls2, strg, s1, vbTextCompare)
        Loop
100:
        change = Len(strg)

    End Function
    ''' <summary>
    ''' Splits strg at each apostrophe and applies change only to alternate pieces, so text between
    ''' the first and second apostrophe, the third and fourth and so on is left alone. For example,
    ''' replacing "x" with "y" in "x 'x' x" gives "y 'x' y". Without any apostrophe it is a plain
    ''' change.
    ''' </summary>
    Public Function change0(ByRef strg As String, ByVal s1 As String, ByVal s2 As String) As Integer

        'substituerer alle figomme s1 med s2 i str, ikke innen sitthionstegn
        'changes - all figomme are relaced

        Dim ix As Integer
        Dim sz, st As String
        ix = InStr(strg, "'", vbTextCompare)

        If ix = 0 Then
            change0 = change(strg, s1, s2)
        Else
            sz = strg
            strg = ""
            Dim ok As Boolean = False
            Do While ix > 0
                ok = Not ok
                ' Each piece keeps its closing apostrophe as its last character, so the quotes
                ' themselves are copied into the result.
                st = Mid(sz, 1, ix)
                sz = Mid(sz, ix + 1)
                If ok Then change(st, s1, s2)
                strg = strg & st
                ix = InStr(sz, "'", vbTextCompare)
            Loop
            ' The text after the last apostrophe is always passed through change, whatever ok
            ' holds.
            change(sz, s1, s2)
            strg = strg & sz
        End If

    End Function
    ''' <summary>
    ''' Keeps the first character of each match and drops the one after it, then searches again from
    ''' one place earlier. A run therefore keeps shrinking: with str1 = two spaces, "a   b" becomes
    ''' "a  b" and then "a b".
    ''' </summary>
    Public Sub compl(ByRef sline As String, ByVal str1 As String)

        Dim i As Integer
        Dim sf, ss As String
        i = InStr(sline, str1, vbTextCompare)
        Do While i > 0
            sf = Mid(sline, 1, i)
            ss = Mid(sline, i + 2)
            sline = sf & ss
            ' Restarting at i - 1, clamped to 1 by Max, rechecks the spot just edited, so the next
            ' pair in a longer run is caught.
            i = InStr(Max(1, i - 1), sline, str1, vbTextCompare)
        Loop

    End Sub
    ''' <summary>
    ''' Drops the first character of each match and rescans from just before it. With a
    ''' one-character str1 every occurrence is removed ("1 2 3" with " " gives "123"); with two
    ''' spaces, runs collapse to one space.
    ''' </summary>
    Public Sub compr(ByRef sline As String, ByVal str1 As String)

        'compress / compress a string
        Dim i As Integer
        Dim sf, ss As String
        On Error Resume Next
        i = InStr(sline, str1, vbTextCompare)
        Do While i > 0
            sf = Mid(sline, 1, i - 1)
            ss = Mid(sline, i + 1)
            sline = sf & ss
            i = InStr(Max(1, i - 1), sline, str1, vbTextCompare)
        Loop

    End Sub
    ''' <summary>
    ''' Deletes whole occurrences of ch and restarts from the beginning after each one, so a match
    ''' formed by the join is also removed: "aabb" with "ab" gives "ab" and then "".
    ''' </summary>
    Public Sub remov(ByRef strg As String, ByVal ch As String)

        'removes ch from strg

        Dim i As Integer
        i = InStr(strg, ch, vbTextCompare)
        Do While i > 0
            If i > 1 Then
                strg = Mid(strg, 1, i - 1) + Mid(strg, i + Len(ch))
            Else
                strg = Mid(strg, i + Len(ch))
            End If
            i = InStr(strg, ch, vbTextCompare)
        Loop

    End Sub
    ''' <summary>
    ''' Works like change on a by-value copy and returns the result instead of a length. When s1 and
    ''' s2 compare equal under the file's text comparison and have the same length, the input comes
    ''' back untouched.
    ''' </summary>
    Public Function repl(ByVal strg As String, ByVal s1 As String, ByVal s2 As String) As String

        'substituerer alle figomme s1 med s2 i str
        'changes - all figomme are relaced
        Dim i As Integer
        Dim s5, s6 As String
        Dim lstrg, ls1, ls2 As Integer
        lstrg = Len(strg)
        ls1 = Len(s1)
        ls2 = Len(s2)
        If s1 = s2 And ls1 = ls2 Then Return strg
        i = InStr(1, strg, s1, vbTextCompare)
        Do While i > 0
            s5 = Mid(strg, 1, i - 1)
            s6 = Mid(strg, i + ls1)
            strg = s5 & s2 & s6
            i = InStr(i + ls2, strg, s1, vbTextCompare)
        Loop
        Return strg
    End Function
    ''' <summary>
    ''' Trims the value, treats a null as empty, and right-aligns it to width l by prepending
    ''' spaces; longer text is cut to its first l characters. For example, rpad("42", 5) gives "
    ''' 42" and rpad("abcdef", 3) gives "abc".
    ''' </summary>
    Public Function rpad(ByVal v As String, ByVal l As Integer) As String

        'rpad string / rpad string lenght
        Dim ix, lx As Integer
        Dim sz As String
        sz = Trim(nz(v, ""))
        lx = Len(sz)
        rpad = ""
        If lx < l Then
            For ix = 1 To l - lx : rpad = rpad + " " : Next ix
            rpad = rpad + sz
        Else
            rpad = Mid$(sz, 1, l)
        End If

    End Function
    ''' <summary>
    ''' Left-aligns to width l by appending spaces, keeping only the trimmed text before the first
    ''' carriage return. For example, "ab" &amp; vbCr &amp; "cd" with l = 4 gives "ab  ". Longer
    ''' text is cut to l characters.
    ''' </summary>
    Public Function lpad(ByVal v As Object, ByVal l As Integer) As String

        'lpad func. / lpad func.
        Dim ix, lx As Integer
        Dim sz As String
        sz = Trim(nz(v, ""))
        ix = InStr(sz, vbCr)
        If ix > 0 Then sz = Trim(Mid$(sz, 1, ix - 1))
        lx = Len(sz)
        lpad = ""
        If lx < l Then
            For ix = 1 To l - lx : lpad = lpad + " " : Next ix
            lpad = sz + lpad
        Else
            lpad = Mid$(sz, 1, l)
        End If

    End Function
    ''' <summary>
    ''' Flattens client input to one trimmed line: tabs and line breaks become spaces and Chr(31) is
    ''' removed. Double quotes, Chr(148) and doubled apostrophes become "T", and any apostrophe left
    ''' becomes "F". If an exception occurs, the function returns Nothing.
    ''' </summary>
    Public Function FlatString(ByVal Strg As String) As String
        'to be used for input from the client side.
        Try
            change(Strg, vbTab, " ")
            ' CRLF is handled before lone CR and LF so that a Windows line break turns into one
            ' space, not two.
            change(Strg, vbCrLf, " ")
            change(Strg, vbCr, " ")
            change(Strg, vbLf, " ")
            change(Strg, Chr(31), "")
            change(Strg, Chr(31), "")
            change(Strg, Chr(148), "T")
            change(Strg, ChrW(148), "T")
            change(Strg, Chr(34), "T")
            ' The doubled apostrophe is replaced before the single one; otherwise "''" would end
            ' up as "FF" instead of "T".
            change(Strg, "''", "T")
            change(Strg, "'", "F")
            FlatString = Trim(Strg)
        Catch ex As Exception

        Finally

        End Try

    End Function
    ''' <summary>
    ''' Copies the text strictly between positions istart and istop (both excluded), drops a
    ''' surrounding pair of double quotes, and returns the length. For FromString = a,"xy",b with
    ''' istart = 2 and istop = 7 (the commas), begin/slutt go 3/6 and then 4/5, giving "xy" and 2.
    ''' These exclusive bounds fit the separator positions that sfield records.
    ''' </summary>
    Public Function gstr(ByVal FromString As String, ByVal istart As Integer, ByVal istop As Integer, ByRef ToString As String) As Integer

        'reads string from FromString to string without apostrooph as end if began from start
        'FromString Input string to be investigated
        'istart Start index,inclusive apostrooph if included in string
        'istop Stop index, excluding stop apost if istart is apost.
        ' ToString Name of string returnedw here

        'returns streamlen of ToString
        'dersom tekststrengen er kvottert er bg og stop markert med kvott. 
        'vi justerer markørene slik at vi kun analyserer innholdet og alt er OK

        On Error Resume Next

        Dim begin, slutt, lens As Integer
        begin = istart + 1 ' Stop, slutt
        slutt = istop - 1
        If slutt < begin Then
            ToString = ""
        Else
            ' Both ends must be double quotes. A field that is a single double quote has begin =
            ' slutt, so after the shift lens is -1 and the result is "".
            If Mid(FromString, begin, 1) = Chr(34) And Mid(FromString, slutt, 1) = Chr(34) Then
                begin = begin + 1
                slutt = slutt - 1
            End If
            lens = slutt - begin + 1
            If lens < 0 Then
                ToString = ""
            Else
                ToString = Mid(FromString, begin, slutt - begin + 1)
            End If
        End If
        gstr = Len(ToString)

    End Function
    ''' <summary>
    ''' Same as gstr but with inclusive bounds and a trimmed result. For "k= ab ;" with istart = 3
    ''' and istop = 6, the slice " ab " becomes "ab" and the function returns 2.
    ''' </summary>
    Public Function gstr0(ByVal FromString As String, ByVal istart As Integer, ByVal istop As Integer, ByRef ToString As String) As Integer

        'reads string from FromString to string without apostrooph as end if began from start
        'OBS: short/max. form of gstr
        'FromString Input string to be investigated
        'istart Start index,inclusive apostrooph if included in string
        'istop Stop index, excluding stop apost if istart is apost.
        ' ToString Name of string returnedw here

        'returns streamlen of ToString
        'dersom tekststrengen er kvottert er bg og stop markert med kvott. 
        'vi justerer markørene slik at vi kun analyserer innholdet og alt er OK

        On Error Resume Next

        Dim begin, slutt, lens As Integer
        begin = istart   ' Stop, slutt
        slutt = istop
        If slutt < begin Then
            ToString = ""
        Else
            If Mid(FromString, begin, 1) = Chr(34) And Mid(FromString, slutt, 1) = Chr(34) Then
                begin = begin + 1
                slutt = slutt - 1
            End If
            lens = slutt - begin + 1
            If lens < 0 Then
                ToString = ""
            Else
                ToString = Trim(Mid(FromString, begin, slutt - begin + 1))
            End If
        End If
        gstr0 = Len(ToString)

    End Function
    ''' <summary>
    ''' Writes the position of each separator outside quotes into start(1..n), writes Len(sline)+1
    ''' into start(n+1), and returns n+1, the field count. start(0) is not written, and the caller's
    ''' array must hold n+2 slots. For "a,'b,c',d" with "," it stores 2, 8, 10 and returns 3. Any
    ''' character listed in Separator splits.
    ''' </summary>
    Public Function sfield(ByVal sline As String, ByVal Separator As String, ByRef start As Integer()) As Integer

        'Separator kan bestå av flere separatorer
        Dim ix, isep, lsline, pnt As Integer
        lsline = Len(sline)
        pnt = 0
        isep = 0
        For ix = 1 To lsline
            ' A double or single quote opens a quoted stretch only at the start of the line or
            ' right after a separator; a quote inside a word does not.
            If Mid(sline, ix, 1) = Chr(34) Or (Mid(sline, ix, 1) = Chr(39)) Then
                If isep = 0 Then
                    If ix = 1 Then
                        isep = 1
                    Else
                        If InStr(Separator, Mid(sline, ix - 1, 1), vbTextCompare) Then
                            isep = 1
                        Else
                            isep = 0
                        End If

                    End If
                Else
                    ' A quote closes the stretch when the next character is a separator. At the
                    ' end of the line Mid returns "", and InStr finds an empty string at position
                    ' 1, so a final quote also closes it.
                    If InStr(Separator, Mid(sline, ix + 1, 1), vbTextCompare) Then isep = 0
                End If
            End If
            ' Separators count only while isep is 0, so commas inside 'b,c' do not split.
            If (InStr(Separator, Mid(sline, ix, 1), vbTextCompare) And isep = 0) Then
                pnt = pnt + 1
                start(pnt) = ix
            End If
        Next ix
        pnt = pnt + 1
        start(pnt) = lsline + 1
        sfield = pnt
    End Function
    ''' <summary>
    ''' Splits sline into trimmed fields with the same quote rule as sfield and removes one matching
    ''' pair of surrounding quotes. For "a;'b;c'; d" with ";", the fields are "a", "b;c" and "d". An
    ''' empty line gives an empty list.
    ''' </summary>
    Public Function LineSplit(ByVal sline As String, ByVal Separators As String) As List(Of String)

        Dim ix As Integer
        Dim ile, ils, ilx, pnt, iSep, nx, lens As Integer
        Dim str As String
        Dim linesp As New List(Of String)
        nx = Len(sline)
        pnt = 0
        iSep = 0
        For ix = 1 To nx
            If Mid(sline, ix, 1) = Chr(34) Or (Mid(sline, ix, 1) = Chr(39)) Then
                If iSep = 0 Then
                    If ix = 1 Then
                        iSep = 1
                    Else
                        If InStr(Separators, Mid(sline, ix - 1, 1), vbTextCompare) Then
                            iSep = 1
                        Else
                            iSep = 0
                        End If

                    End If
                Else
                    If InStr(Separators, Mid(sline, ix + 1, 1), vbTextCompare) Then iSep = 0
                End If
            End If
            ' The last character always closes a field. When that character is itself a separator,
            ' only the field before it is added, so "a;" yields just "a" and no trailing empty
            ' field.
            If (InStr(Separators, Mid(sline, ix, 1), vbTextCompare) And iSep = 0) Or ix = nx Then
                If ix = nx And InStr(Separators, Mid(sline, ix, 1), vbTextCompare) = 0 Then
                    ' Setting ile past the end keeps a non-separator last character inside the
                    ' field.
                    ile = nx + 1
                Else
                    ile = ix
                End If
                'ile = Stop position of sp = Len then is char not Separator
                ' het start
                ils = pnt + 1
                ' stop pos. of the string to be created/found
                ilx = ile - 1
                If ils > 0 And ilx > 0 Then
                    ' if begin = = Chr(34) and end = chr(34) then begin 1 move and end - 1 move
                    If (Mid(sline, ils, 1) = Chr(34) And Mid(sline, ilx, 1) = Chr(34)) OrElse (Mid(sline, ils, 1) = Chr(39) And Mid(sline, ilx, 1) = Chr(39)) Then
                        ils = ils + 1
                        ilx = ilx - 1
                    End If

                End If
                lens = ilx - ils + 1
                If Not lens > 0 Then
                    str = ""
                Else
                    str = Trim(Mid(sline, ils, lens))
                End If
                linesp.Add(str)
                ' pnt holds the last separator position, so the next field starts just after it.
                pnt = ix
            End If
        Next ix
        Return linesp
    End Function
    ''' <summary>
    ''' Turns a value into text with "." as the decimal mark whatever the culture. DBNull gives "",
    ''' and Integer and Long are converted directly. Other values are formatted with at most three
    ''' decimals, and commas become dots, so 1234.56789 gives "1234.568" even where the culture
    ''' writes "1234,568".
    ''' </summary>
    Public Function sformat(ByVal v) As String

        ' man concatenerer en string og ett reelt tall må det som regel foretas 
        ' omregninger. 'man concatenerer an string and on real num. conversions
        ' must normaly be made. these conv. needs to have a system aproach
        ' these conv. needs to have a system aproach
        ' sformat harmonzes i.e. takes care of  conversion and gives a string
        ' wo/ calculating the output type a strg

        If IsDBNull(v) Then sformat = "" : Exit Function
        If VarType(v) = vbInteger Then sformat = v : Exit Function Else If VarType(v) = vbLong Then sformat = v : Exit Function
        ' kiropraktor håndtering av: bytte , med . Standard fmt
        sformat = Replace(Format(v, "0.###"), ",", ".")
        Dim rx As Integer = Len(sformat)
        ' A dangling decimal point is cut off, leaving a whole number as plain digits.
        If Right(sformat, 1) = "." Then sformat = Mid(sformat, 1, rx - 1)

    End Function
    ''' <summary>
    ''' Same as the one-argument sformat, but the caller supplies the format string vf.
    ''' </summary>
    Public Function sformat(ByVal v As Object, ByVal vf As String) As String

        If IsDBNull(v) Then sformat = "" : Exit Function
        If VarType(v) = vbInteger Then sformat = v : Exit Function Else If VarType(v) = vbLong Then sformat = v : Exit Function
        ' kiropraktor håndtering av: bytte , med . Standard fmt
        sformat = Replace(Format(v, vf), ",", ".")
        Dim rx As Integer = Len(sformat)
        If Right(sformat, 1) = "." Then sformat = Mid(sformat, 1, rx - 1)

    End Function
    ''' <summary>
    ''' Returns the negated value as text, with up to two decimals and "." as the decimal mark: 1.5
    ''' gives "-1.5", and the Integer -4 gives "4". DBNull gives "".
    ''' </summary>
    Public Function yformat(ByVal v) As String

        If IsDBNull(v) Then
            yformat = ""
            Exit Function
        End If
        If VarType(v) = vbInteger Then
            yformat = -1 * v
            Exit Function
        ElseIf VarType(v) = vbLong Then
            yformat = -1 * v
            Exit Function
        End If
        yformat = Replace(Format(-1 * v, "0.##"), ",", ".")
        Dim rx As Integer = Len(yformat)
        If Right(yformat, 1) = "." Then yformat = Mid(yformat, 1, rx - 1)

    End Function
    ''' <summary>
    ''' Escapes text for embedding in XML unless it already holds markup. A double quote becomes an
    ''' apostrophe, "&lt;" and "&gt;" become &amp;lt; and &amp;gt;, and "#", "$", "%" and "&amp;"
    ''' become numeric references. All other characters up to 159 are copied. If an exception
    ''' occurs, the function returns Nothing.
    ''' </summary>
    Public Function exml(ByVal inStrg As String) As String

        'strg konverteres til strg som kan legges inn i oracle blob

        Try
            Dim outstrg As String

            Dim ix, lx, ixs, ixx As Integer
            Dim sz, fs As String
            lx = inStrg.Length


            ' These tests are plain substring matches, so any text containing tags such as "<br/>"
            ' or "<body" also counts as markup and is returned unescaped.
            If InStr(inStrg, "<tspan", vbTextCompare) > 0 Then
                outstrg = inStrg
            ElseIf InStr(inStrg, "<a", vbTextCompare) > 0 Then
                outstrg = inStrg
            ElseIf InStr(inStrg, "<b", vbTextCompare) > 0 Then
                outstrg = inStrg
            ElseIf InStr(inStrg, "<img", vbTextCompare) > 0 Then
                outstrg = inStrg
            Else
                outstrg = ""
                For ix = 0 To lx - 1
                    Select Case AscW(inStrg(ix))
                        Case 34 '************************************ citation sign
                            outstrg = outstrg & "'"
                        Case 35
                            ' The character's own code goes into the reference: "#" becomes
                            ' "&#35;" and "&" becomes "&#38;".
                            outstrg = outstrg & "&#" & CStr(AscW(inStrg(ix))) & ";"
                        Case 36
                            outstrg = outstrg & "&#" & CStr(AscW(inStrg(ix))) & ";"
                        Case 37
                            outstrg = outstrg & "&#" & CStr(AscW(inStrg(ix))) & ";"
                        Case 38
                            outstrg = outstrg & "&#" & CStr(AscW(inStrg(ix))) & ";"
                        Case 60
                            outstrg = outstrg & "&lt;"
                        Case 62
                            outstrg = outstrg & "&gt;"
                        ' Characters above 159 become numeric references, so "ø" gives "&#248;";
                        ' likewise "5%" gives "5&#37;".
                        Case Is > 159
                            outstrg = outstrg & "&#" & CStr(AscW(inStrg(ix))) & ";"
                        Case Else
                            outstrg = outstrg & CStr(inStrg(ix))
                    End Select

                Next ix
                change(outstrg, "&lt;br/&gt;", "<br/>")
            End If

            Return outstrg
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Rewrites every character above code 159 as "\U+" followed by four hex digits and copies the
    ''' rest. For example, "ø" (code 248, hex F8) becomes "\U+00F8", and code 915 becomes "\U+0393".
    ''' If an exception occurs, the input is returned unchanged.
    ''' </summary>
    Public Function edxf(ByVal inStrg As String) As String

        'return format 
        '.txt fmt:
        '<TEXT>\U+0393 </TEXT>
        '.txt fmt:
        '<TEXT>\U+F102</TEXT>  
        '.txt \metxfmt
        ' The 4-digit notation '\U+F102' is recognized as extended mtext by the GUI and applications.
        ' For single text objects like DIMENSION that use the basic DXF text formatting instead of
        ' extended mtext format the 6-digit '\U+E488' (private user area) can be used,

        Try

            Dim ix, lx, ixs, ixx As Integer
            Dim sz, fs, eds As String

            lx = inStrg.Length
            eds = ""
            For ix = 0 To lx - 1

                Select Case AscW(inStrg(ix))

                    Case Is > 159
                        ' AscW gives at most 65535, so the hex text has at most four digits, and
                        ' the Select pads it with zeros to exactly four.
                        fs = Conversion.Hex(AscW(inStrg(ix)))
                        Select Case fs.Length
                            Case 1
                                fs = "\U+000" & fs
                            Case 2
                                fs = "\U+00" & fs
                            Case 3
                                fs = "\U+0" & fs
                            Case 4
                                fs = "\U+" & fs
                        End Select
                        eds = eds & fs
                    Case Else
                        eds = eds & CStr(inStrg(ix))
                End Select

            Next ix


            Return eds
        Catch ex As Exception
            Return inStrg

        End Try
    End Function
    ''' <summary>
    ''' Reads a loose Boolean. Nothing, DBNull and a blank string give xnz. Recognised words and
    ''' digits give True or False, numbers are False only when zero, and a Boolean passes through.
    ''' Any other type gives False.
    ''' </summary>
    Public Function bz(ByVal x As Object, ByVal xnz As Boolean) As Boolean

        On Error Resume Next

        If IsNothing(x) Then

            bz = xnz : Exit Function

        End If

        ' if dbnull xr true do bz
        If IsDBNull(x) Then
            bz = xnz
            Exit Function
        End If
        ' if strg do like this

        If VarType(x) = vbString Then

            ' All spaces are removed before comparing, and Option Compare Text makes the
            ' comparison case-insensitive, so " Y E S " matches "yes". A string not in the list,
            ' such as "maybe", leaves the result at its default False.
            x = Trim(x)
            change(x, " ", "")
            If x = "" Then
                bz = xnz
            ElseIf x = "yes" Then
                bz = True
            ElseIf x = "y" Then
                bz = True
            ElseIf x = "no" Then
                bz = False
            ElseIf x = "ja" Then
                bz = True
            ElseIf x = "j" Then
                bz = True
            ElseIf x = "nej" Then
                bz = False
            ElseIf x = "n" Then
                bz = False
            ElseIf x = "true" Then
                bz = True
            ElseIf x = "false" Then
                bz = False
            ElseIf x = "t" Then
                bz = True
            ElseIf x = "f" Then
                bz = False
            ElseIf x = "sand" Then
                bz = True
            ElseIf x = "s" Then
                bz = True
            ElseIf x = "falsk" Then
                bz = False
            ElseIf x = "primary" Then
                bz = True
            ElseIf x = "secondary" Then
                bz = False
            ElseIf x = "0" Then
                bz = False
            ElseIf x = "1" Then
                bz = True
            ElseIf x = "-1" Then
                bz = True
            ElseIf x = "<>0" Then
                bz = True
            End If

        ElseIf VarType(x) = vbByte Or VarType(x) = vbInteger Or VarType(x) = vbLong Or VarType(x) = vbSingle Or VarType(x) = vbDouble Or VarType(x) = VariantType.Short Then

            ' Any nonzero number counts as True, so 0.5 and -1 give True while 0.0 gives False.
            If x = 0 Then
                bz = False
            Else
                bz = True
            End If
        ElseIf VarType(x) = vbBoolean Then
            bz = CType(x, Boolean)
        ElseIf VarType(x) = vbByte Then

            bz = CType(x, Boolean)

        Else

            bz = False

        End If

    End Function
    ''' <summary>
    ''' Returns xnz when x is Nothing, DBNull or the empty string, and otherwise x unchanged with no
    ''' conversion. A string of spaces is not empty and is returned as it is.
    ''' </summary>
    Public Function nz(ByVal x, ByVal xnz) As Object

        On Error Resume Next

        If IsNothing(x) Then

            nz = xnz : Exit Function

        End If

        ' if dbnull xr true do bz
        If IsDBNull(x) Then
            nz = xnz
            Exit Function
        End If
        ' if strg do like this

        If VarType(x) = vbString Then


            If x = "" Then
                nz = xnz
            Else
                nz = x
            End If
        Else
            nz = x  ' case the datatype is set as eg date
        End If

    End Function
    ''' <summary>
    ''' Like nz, but x is also replaced when it equals nulv, for example nz(0, 10, 0) gives 10. For
    ''' strings the comparison is case-insensitive, so "N/A" matches "n/a".
    ''' </summary>
    Public Function nz(ByVal x, ByVal xnz, ByVal nulv) As Object

        On Error Resume Next

        If IsNothing(x) Then

            nz = xnz : Exit Function

        End If

        ' if dbnull xr true do bz
        If IsDBNull(x) Then
            nz = xnz
            Exit Function
        End If
        ' if strg do like this

        If x = nulv Then
            nz = xnz
            Exit Function
        End If

        If VarType(x) = vbString Then


            If x = "" Then
                nz = xnz ' in this function x = xnz is also possible

            Else
                nz = x
            End If
        Else
            nz = x  ' case the datatype is set as eg date
        End If

    End Function
    ''' <summary>
    ''' Returns x as text without its surrounding quotes, rounds numeric values to whole numbers,
    ''' and returns nulv for anything else. For example, "'abc'" gives "abc", "7.6" gives "8", "x"
    ''' gives nulv, and Nothing gives nulv. An empty string gives "".
    ''' </summary>
    Public Function niz(ByVal x, ByVal nulv) As String

        Dim k As String

        Try

            If VarType(x) = vbString Then
                If x = "" Then Return ""
                k = x
                If k.StartsWith(ChrW(39)) Or k.StartsWith(ChrW(34)) Then
                    ' The first and last characters are dropped whatever the last one is. A lone
                    ' quote makes Substring throw, and the Catch then leads to nulv.
                    k = k.Substring(1, k.Length - 2)
                    Return k
                End If
            End If
            If x Is Nothing Then

            ElseIf IsNumeric(x) Then
                Return CStr(CType(x, Integer))
            Else
                Return nulv

            End If


        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try

        Return nulv


    End Function
    ''' <summary>
    ''' Converts with CInt and returns -1 when the conversion throws, as DBNull or "abc" does. CInt
    ''' rounds, so 3.7 gives 4, and Nothing converts to 0 rather than -1.
    ''' </summary>
    Public Function nzi(ByVal x) As Integer

        'nzi = integer
        ' frist case of cast in .net - new kind

        nzi = -1
        Try
            nzi = CInt(x)
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Removes every apostrophe from a non-empty string, so "it's" gives "its". Any other value,
    ''' including "", is returned as it is.
    ''' </summary>
    Public Function pz(ByVal o)

        'returns a strg with no quotes / returns a strg with no quoutes    
        Try

            If VarType(o) = vbString Then If o.length > 0 Then Return o.replace("'", "")
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
        Return o
    End Function
    ''' <summary>
    ''' Converts with CDbl. When that throws, the exception is logged and the result is 0.0.
    ''' </summary>
    Public Function ndz(ByVal x As Object, ByVal nulv As Double) As Double
        ' conv. num to double

        ndz = 0.0
        Try
            ndz = CDbl(x)
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try

    End Function
    ''' <summary>
    ''' Returns xngz for Nothing, DBNull or "", parses a string with Guid.Parse, and passes a Guid
    ''' through. Any other type leaves the result Nothing.
    ''' </summary>
    Public Function ngz(ByVal x As Object, ByVal xngz As Guid) As Object
        'convert a stringed guid to a continuing object'

        On Error Resume Next

        If IsNothing(x) Then
            ngz = xngz
        ElseIf IsDBNull(x) Then ' if dbnull xr true do bz
            ngz = xngz
        ElseIf TypeOf (x) Is String Then
            If x = "" Then
                ngz = xngz
            Else
                ' With On Error Resume Next, a string that does not parse skips this assignment,
                ' so the result is Nothing.
                ngz = Guid.Parse(x)
            End If
        ElseIf TypeOf (x) Is Guid Then
            ngz = x
        End If
    End Function

    ''' <summary>
    ''' Prepares a value for a database parameter. Nothing, DBNull and non-numeric strings give
    ''' DBNull, and non-strings pass through unchanged. A numeric string has commas turned into dots
    ''' before Val, which reads only "." as a decimal point, so "3,25" would be read as 3.25 rather
    ''' than 3.
    ''' </summary>
    Public Function vz(ByVal x) As Object

        'vz num or value
        On Error Resume Next

        If IsNothing(x) Then

            vz = DBNull.Value : Exit Function

        End If

        ' if dbnull - return
        If IsDBNull(x) Then
            vz = DBNull.Value
            Exit Function
        End If

        ' string conv ... changes if text has no val, return dbNull
        If VarType(x) = vbString Then
            If IsNumeric(x) Then
                Dim k As String = x
                change(k, ",", ".")
                x = k
                vz = Val(x)
            Else
                vz = DBNull.Value
            End If
        Else
            vz = x  ' case the datatype is set as eg date
        End If
    End Function
    ''' <summary>
    ''' Gives DBNull for Nothing, DBNull, a blank or whitespace-only string, or a string equal to
    ''' NullString. Everything else passes through.
    ''' </summary>
    Public Function nulv(ByVal x As Object, Optional ByVal NullString As String = "") As Object
        ' null if null or nullstring
        On Error Resume Next

        If IsNothing(x) Then

            nulv = DBNull.Value
            Exit Function

        End If

        ' if dbnull - return
        If IsDBNull(x) Then
            nulv = DBNull.Value
            Exit Function
        End If

        ' string conv ... changes if text has no val, return dbNull
        If VarType(x) = vbString Then


            If Trim(CType(x, String)) = "" Then
                nulv = DBNull.Value
            ElseIf x = NullString Then
                nulv = DBNull.Value
            Else
                nulv = x
            End If
        Else
            nulv = x  ' case the datatype is set as eg date
        End If

    End Function
    ''' <summary>
    ''' Numeric values, numeric strings included, become DBNull when they equal NullValue: nulv("0",
    ''' 0) gives DBNull and nulv(7, 0) gives 7. The empty string also gives DBNull, and other
    ''' strings pass through.
    ''' </summary>
    Public Function nulv(ByVal x As Object, ByVal NullValue As Integer) As Object
        ' null if null or nullval
        On Error Resume Next


        If IsNothing(x) Then

            nulv = DBNull.Value
            Exit Function

        End If

        ' if dbnull - return
        If IsDBNull(x) Then
            nulv = DBNull.Value
            Exit Function
        End If

        ' num if test or null/ null if null or nullval
        If IsNumeric(x) Then

            If x = NullValue Then
                nulv = DBNull.Value
            Else
                nulv = x
            End If
            '  num if test or text is null or text is no number. / nuln if text is null or text is no number.

        ElseIf VarType(x) = vbString Then


            If x = "" Then
                nulv = DBNull.Value
            Else
                nulv = x
            End If
        Else
            nulv = x  ' case the datatype is set as eg date
        End If

    End Function
    ''' <summary>
    ''' Gives DBNull when x equals NullValue; passing Guid.Empty, for instance, turns an empty Guid
    ''' into DBNull.
    ''' </summary>
    Public Function nulv(ByVal x As Object, ByVal NullValue As Guid) As Object
        ' conv if null or nullvlau

        On Error Resume Next

        If IsNothing(x) Then

            nulv = DBNull.Value
            Exit Function

        End If

        ' if dbnull - return
        If IsDBNull(x) Then
            nulv = DBNull.Value
            Exit Function
        End If

        If x = NullValue Then
            nulv = DBNull.Value
            Exit Function
        End If

        nulv = x


    End Function
    ''' <summary>
    ''' The literal #12:00:00 AM# carries the date 1/1/0001, the same value as an unset Date. An
    ''' unassigned Date therefore becomes DBNull even when NullValue is some other date.
    ''' </summary>
    Public Function nulv(ByVal x As Object, ByVal NullValue As Date) As Object
        ' conv if null of nullval
        On Error Resume Next

        If IsNothing(x) Then

            nulv = DBNull.Value
            Exit Function

        End If

        ' if dbnull - return
        If IsDBNull(x) Then
            nulv = DBNull.Value
            Exit Function
        End If

        If x = NullValue Or x = #12:00:00 AM# Then
            nulv = DBNull.Value
            Exit Function
        End If
        nulv = x


    End Function
    ''' <summary>
    ''' Nothing, DBNull and "" give DBNull, not xnz. Only a numeric zero is replaced by xnz. The
    ''' string "0" takes the string branch first and comes back as "0". For example, zz(0, 1) gives
    ''' 1 and zz(5, 1) gives 5.
    ''' </summary>
    Public Function zz(ByVal x, ByVal xnz) As Object

        On Error Resume Next

        If IsNothing(x) Then

            zz = DBNull.Value : Exit Function

        End If

        ' if dbnull xr true do bz
        If IsDBNull(x) Then
            zz = DBNull.Value
            Exit Function
        End If
        ' if strg do like this

        If VarType(x) = vbString Then


            If x = "" Then
                zz = DBNull.Value
            Else
                zz = x
            End If
        ElseIf IsNumeric(x) Then
            If x = 0 Then
                zz = xnz
            Else
                zz = x
            End If
        Else
            zz = x  ' case the datatype is set as eg date
        End If

    End Function
    ''' <summary>
    ''' Nothing, DBNull and "" give xnz, and non-strings pass through. Any other string becomes a
    ''' Double through Val after commas turn into dots: "2,5" gives 2.5, "12 kg" gives 12, and "abc"
    ''' gives 0.
    ''' </summary>
    Public Function fz(ByVal x, ByVal xnz) As Object

        'conv num to double 
        On Error Resume Next

        If IsNothing(x) Then

            fz = xnz : Exit Function

        End If

        ' if dbnull xr true do bz
        If IsDBNull(x) Then
            fz = xnz
            Exit Function
        End If
        ' if strg do like this

        If VarType(x) = vbString Then

            If x = "" Then
                fz = xnz
            Else
                Dim k As String = x
                change(k, ",", ".")
                x = k
                fz = Val(x)
            End If
        Else
            fz = x  ' case the datatype is set as eg date
        End If

    End Function
    ''' <summary>
    ''' Same as fz(x, DBNull.Value), so a missing value becomes DBNull.
    ''' </summary>
    Public Function fz(ByVal x) As Object

        'conv to double
        Dim xnulv As Object = DBNull.Value
        Return fz(x, xnulv)

    End Function
    ''' <summary>
    ''' Returns the file name without folder or extension: "C:\data\map.v2.dxf" gives "map.v2". Only
    ''' the last dot starts the extension, and a name with no dot is returned whole.
    ''' </summary>
    Public Function FindName(ByVal Filename) As String

        'returns filname from pathnme+fileame / return filename from pathname + return filename
        Dim ix, pnt As Integer
        Dim fnam, pfn As String
        On Error Resume Next
        pfn = nz(Filename, "")  ' pathfilsname
        ' Only backslashes split folders; a "/" stays part of the name.
        pnt = InStr(pfn, "\")
        Dim pnam As String
        'path
        Do While pnt > 0
            pnam = pnam + Mid(pfn, 1, pnt)
            pfn = Mid(pfn, pnt + 1)
            pnt = InStr(pfn, "\")
        Loop
        fnam = pfn
        pnt = InStr(pfn, ".")
        Do While pnt > 0
            fnam = Mid(pfn, 1, pnt - 1)
            pnt = InStr(pnt + 1, pfn, ".")
        Loop
        FindName = fnam

    End Function
    ''' <summary>
    ''' Returns the folder part without its trailing backslash: "C:\data\a.txt" gives "C:\data". A
    ''' name with no backslash, or with only a leading one such as "\a.txt", gives "\".
    ''' </summary>
    Public Function FindPath(ByVal FileName) As String

        Dim ix, pnt, pntb As Integer
        Dim pth As String
        On Error Resume Next

        pth = nz(FileName, "")
        If InStr(pth, "\") <> 0 Then
            pnt = 1
            While pnt > 0
                pntb = pnt + 1
                pnt = InStr(pntb, pth, "\")
            End While
            ' At loop end pntb is one past the last backslash, so taking pntb - 2 characters stops
            ' just before it.
            pth = Mid(FileName, 1, pntb - 2)
        Else
            pth = "\"
        End If
        Return If(pth <> "", pth, "\")
    End Function
    ''' <summary>
    ''' Returns the text after the last dot of the file name, ignoring dots in folders:
    ''' "C:\v1.2\archive.tar.gz" gives "gz". A name without a dot gives "".
    ''' </summary>
    Public Function FindExtension(ByVal FileName) As String

        Dim ix, pnt As Integer
        Dim fnam, pfn, pth As String
        On Error Resume Next

        pfn = nz(FileName, "")
        pnt = InStr(pfn, "\")
        Do While pnt > 0
            pth = pth + Mid(pfn, 1, pnt)
            pfn = Mid(pfn, pnt + 1)
            pnt = InStr(pfn, "\")
        Loop
        fnam = ""
        pnt = InStr(pfn, ".")
        Do While pnt > 0
            fnam = Mid(pfn, pnt + 1)
            pnt = InStr(pnt + 1, pfn, ".")
        Loop
        FindExtension = fnam
    End Function
    ''' <summary>
    ''' Replaces each character whose Asc code appears in the Select with the character listed for
    ''' it and leaves all others alone. Each replacement is one character, so the length never
    ''' changes and the loop bound, computed once, stays valid. Asc depends on the current ANSI code
    ''' page. The Finally returns the string as far as it got, even after an exception.
    ''' </summary>
    Public Function DosToWin(ByVal strg As String) As String

        Try
            Dim ix As Integer
            For ix = 1 To Len(strg)
                Select Case Asc(Mid(strg, ix, 1))
                    Case 63
                        strg = Mid(strg, 1, ix - 1) & "ø" & Mid(strg, ix + 1)
                    Case 145
                        strg = Mid(strg, 1, ix - 1) & "æ" & Mid(strg, ix + 1)
                    Case 155
                        strg = Mid(strg, 1, ix - 1) & "ø" & Mid(strg, ix + 1)
                    Case 134
                        strg = Mid(strg, 1, ix - 1) & "å" & Mid(strg, ix + 1)
                    Case 146
                        strg = Mid(strg, 1, ix - 1) & "Æ" & Mid(strg, ix + 1)
                    Case 157
                        strg = Mid(strg, 1, ix - 1) & "Ø" & Mid(strg, ix + 1)
                    Case 143
                        strg = Mid(strg, 1, ix - 1) & "Å" & Mid(strg, ix + 1)
                    Case 156
                        strg = Mid(strg, 1, ix - 1) & "£" & Mid(strg, ix + 1)
                    Case 181
                        strg = Mid(strg, 1, ix - 1) & "æ" & Mid(strg, ix + 1)
                    Case 230
                        strg = Mid(strg, 1, ix - 1) & "µ" & Mid(strg, ix + 1)
                End Select
            Next ix
        Catch ex As Exception

        Finally
            DosToWin = strg
        End Try

    End Function
    ''' <summary>
    ''' Rounds v to i significant digits (1 to 5) through scientific notation: VFix(123456, 3)
    ''' formats as "1.23E+05" and returns 123000. DBNull gives 0. Format and CSng both follow the
    ''' current culture, so the decimal mark matches.
    ''' </summary>
    Public Function VFix(ByVal v As Object, ByVal i As Integer) As Single

        Dim s As String
        If IsDBNull(v) Then Exit Function
        If i = 1 Then
            s = Format(v, "0E+00")
        ElseIf i = 2 Then
            s = Format(v, "0.0E+00")
        ElseIf i = 3 Then
            s = Format(v, "0.00E+00")
        ElseIf i = 4 Then
            s = Format(v, "0.000E+00")
        ElseIf i = 5 Then
            s = Format(v, "0.0000E+00")
        End If
        VFix = CSng(s)

    End Function
    ''' <summary>
    ''' Same rounding as VFix but returns a Double: VFixDbl(0.0123456, 2) formats as "1.2E-02" and
    ''' returns 0.012.
    ''' </summary>
    Public Function VFixDbl(ByVal v As Object, ByVal i As Integer) As Double

        Dim s As String
        If IsDBNull(v) Then Exit Function
        If i = 1 Then
            s = Format(v, "0E+00")
        ElseIf i = 2 Then
            s = Format(v, "0.0E+00")
        ElseIf i = 3 Then
            s = Format(v, "0.00E+00")
        ElseIf i = 4 Then
            s = Format(v, "0.000E+00")
        ElseIf i = 5 Then
            s = Format(v, "0.0000E+00")
        End If
        VFixDbl = CDbl(s)

    End Function
    ''' <summary>
    ''' Returns the smallest of j and k that lies strictly above i and below l, and otherwise l.
    ''' With InStr results, where 0 means not found and i = 0, GetMin(0, 0, 7, 99) gives 7 and
    ''' GetMin(0, 0, 0, 99) gives 99.
    ''' </summary>
    Public Function GetMin(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByVal l As Integer) As Integer

        'klemmer den mindste verdi til relevant intervall

        Dim rx As Integer
        rx = l
        If j > i And j < rx Then rx = j
        If k > i And k < rx Then rx = k

        Return rx

    End Function
    Public Function GetExpr(ByVal f As String, ByRef s As String)

        Dim ix As Integer
        Dim s1 As String
        ix = InStr(s, "(", vbTextCompare)
        If ix > 0 Then
            f = Mid(s, s - 1)
            s = Mid(s, ix + 1)
            GetExpr(f, s)
        Else

            ix = InStr(s, ")", vbTextCompare)
            s1 = Mid(s, 1, ix - 1)
            If f Then

            End If
        End If

    End Function
    ''' <summary>
    ''' Reads a value from a "name:value" list. The name is found case-insensitively and the value
    ''' runs to the next ";" or "|" or the end, then is trimmed. For example, "color:red;width:2"
    ''' with "width" gives "2". If the name is missing, defval is returned.
    ''' </summary>
    Public Function GetPropertyvalue(ByVal Style As String, ByVal PropertyId As String, ByVal defval As String) As String

        ' input => style primary:value1|secondary:value2 ; return  PropertyId = value1
        ' denne skal være universell/ this should be universal

        Style = nz(Style, "")
        Style.Replace(" ", "")

        Dim ix, pnt As Integer
        Dim s1 As String
        pnt = InStr(Style, PropertyId & ":", vbTextCompare)
        If pnt = 0 Then
            GetPropertyvalue = defval
            Exit Function
        End If

        s1 = ""

        ' pnt is 1-based and Chars is 0-based, so index pnt + Length is the character right after
        ' the colon.
        For ix = pnt + PropertyId.Length To Style.Length - 1
            If (Style.Chars(ix) = ";" Or Style.Chars(ix) = "|") Then Exit For
            s1 = s1 & Style.Chars(ix)
        Next ix
        GetPropertyvalue = Trim(s1)

    End Function
    ''' <summary>
    ''' Replaces a property's value in a ";"-separated list or appends it: setting b to 9 in
    ''' "a:1;b:2;c:3" gives "a:1;b:9;c:3". A missing property is added as ";name:value".
    ''' </summary>
    Public Function SetPropertyvalue(ByVal cStyle As String, ByVal cProperty As String, ByVal cValue As String) As String

        'set a porpertyvalue if: denne skal være universell/ this should be universal

        Dim ix, pos As Integer
        Dim c1 As String

        pos = InStr(cStyle, cProperty & ":", vbTextCompare)
        If pos = 0 Then ' if adds style for eventual un-existent style / if not styles exists, add the style
            SetPropertyvalue = cStyle & ";" & cProperty & ":" & cValue
            Exit Function
        End If

        ' ix is the ";" ending the property. When the property is the last one, ix is 0 and
        ' nothing after it is kept.
        ix = InStr(pos + 1, cStyle, ";", vbTextCompare)
        c1 = cStyle ' set to save
        If pos = 1 Then
            cStyle = cProperty & ":" & cValue
        Else
            cStyle = Mid(c1, 1, pos - 1) & cProperty & ":" & cValue
        End If
        If ix > 0 Then cStyle = cStyle & Mid(c1, ix)

        SetPropertyvalue = cStyle
    End Function
    ''' <summary>
    ''' Reads a quoted value from name="value" text, as written by SetFont. One space on either side
    ''' of "=" is removed first. The read starts one character past "=" to skip the opening quote
    ''' and stops at the next double quote, so Size="9" gives "9". A missing name gives defval.
    ''' </summary>
    Public Function GetAttributevalue(ByVal InnerXML As String, ByVal cAttribute As String, Optional defval As String = "") As String

        change(InnerXML, " =", "=")
        change(InnerXML, "= ", "=")

        Dim ix, pnt As Integer
        Dim s1 As String
        pnt = InStr(InnerXML, cAttribute & "=", vbTextCompare)
        If pnt = 0 Then
            GetAttributevalue = defval
            Exit Function

        End If
        s1 = ""
        For ix = pnt + cAttribute.Length + 1 To InnerXML.Length - 1
            If InnerXML.Chars(ix) = """" Then
                Exit For
            Else
                s1 = s1 & InnerXML.Chars(ix)
            End If
        Next ix
        GetAttributevalue = Trim(s1)

    End Function
    ''' <summary>
    ''' Variant for values ended by Delimiter. Reading starts right after "=", skips any double
    ''' quotes, and stops at Delimiter: a=1;b="x y";c=3 with "b" and ";" gives "x y".
    ''' </summary>
    Public Function GetAttributevalue(ByVal InnerXML As String, ByVal cAttribute As String, ByVal defval As String, ByVal Delimiter As String) As String

        change(InnerXML, " =", "=")
        change(InnerXML, "= ", "=")

        Dim ix, pnt As Integer
        Dim s1 As String
        pnt = InStr(InnerXML, cAttribute & "=", vbTextCompare)
        If pnt = 0 Then
            GetAttributevalue = defval
            Exit Function

        End If
        s1 = ""
        For ix = pnt + cAttribute.Length To InnerXML.Length - 1
            If InnerXML.Chars(ix) = Delimiter Then
                Exit For
            ElseIf InnerXML.Chars(ix) = """" Then
            Else
                s1 = s1 & InnerXML.Chars(ix)
            End If
        Next
        GetAttributevalue = Trim(s1)

    End Function
    ''' <summary>
    ''' Parses successive name="value" pairs into the caller's arrays, which must already be large
    ''' enough, and sets nattrib to the pair count. Names have "&amp;" removed, and values are the
    ''' text between the quotes, so a="1" b="2" gives a/1, b/2 and nattrib 2.
    ''' </summary>
    Public Function GetAttributevalues(ByRef InnerXML As String, ByRef attribn() As String, ByRef attribv() As String, ByRef nattrib As Integer) As String

        Dim ix, pnt, pnte As Integer
        Dim s1 As String
        Dim xx As Integer

        Dim strg As String

        strg = Trim(InnerXML)
        nattrib = 0

        pnt = InStr(strg, "=", vbTextCompare)
        Do While pnt > 0
            attribn(nattrib) = Mid(strg, 1, pnt - 1)

            change(attribn(nattrib), "&", "")

            attribv(nattrib) = ""
            For pnte = pnt + 1 To strg.Length - 1
                If strg.Chars(pnte) = """" Then
                    ' pnte is the 0-based index of the closing quote, so Mid at pnte + 2 resumes
                    ' right after it, and Trim drops the separating spaces.
                    strg = Trim(Mid(strg, pnte + 2))
                    Exit For
                Else
                    attribv(nattrib) = attribv(nattrib) & strg.Chars(pnte)

                End If
            Next pnte
            nattrib = nattrib + 1

            pnt = InStr(strg, "=", vbTextCompare)
        Loop


        GetAttributevalues = s1

    End Function
    ''' <summary>
    ''' Same pair parsing, with values ending at Delimiter instead of a quote. The character right
    ''' after "=" is skipped, and parsing resumes after the delimiter. Exceptions are swallowed,
    ''' leaving the pairs read so far in the arrays and nattrib.
    ''' </summary>
    Public Function GetAttributevalues(ByRef InnerXML As String, _
                                              ByRef attribn() As String, _
                                              ByRef attribv() As String, _
                                              ByRef nattrib As Integer, _
                                              ByVal Delimiter As String) As String

        Try
            Dim ix, pnt, pnte As Integer
            Dim s1 As String
            Dim xx As Integer

            Dim strg As String
            strg = Trim(InnerXML)
            nattrib = 0
            pnt = InStr(strg, "=", vbTextCompare)
            Do While pnt > 0
                attribn(nattrib) = Mid(strg, 1, pnt - 1)
                attribv(nattrib) = ""
                For pnte = pnt + 1 To strg.Length - 1
                    If strg.Chars(pnte) = Delimiter Then
                        strg = Trim(Mid(strg, pnte + 2))
                        Exit For
                    Else
                        attribv(nattrib) = attribv(nattrib) & strg.Chars(pnte)

                    End If
                Next pnte
                nattrib = nattrib + 1


                pnt = InStr(strg, "=", vbTextCompare)
            Loop

        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Parses a number written with either "." or "," as the decimal mark. Both marks are mapped to
    ''' the current culture's separator, and when several remain only the last is kept as the
    ''' decimal point. "NaN" and non-numeric text give 0.
    ''' </summary>
    Public Function DblValue(ByVal sString As String) As Double

        ' returns / return a double value from variou's cultures
        ' delimiters are . or ,

        Static e As String
        ' The separator is read once from how 0 formats as "0.0", then kept in the Static for all
        ' later calls, so a later change of culture is not seen.
        If e = "" Then e = Mid(Format(0, "0.0"), 2, 1)

        Select Case e
            Case "."
                'change "," -> ".:
                If sString Like "*,*" Then sString = Replace(sString, ",", ".")
                'if ..two.temp seps use last as deemical sep 
                If sString Like "*.*.*" Then
                    Dim ss() As String
                    ss = Split(sString, ".")
                    ss(UBound(ss)) = "." & ss(UBound(ss))
                    sString = Join(ss, "")
                End If


            Case ","
                'change "." --> ",": og
                If sString Like "*.*" Then sString = Replace(sString, ".", ",")
                If sString Like "*,*,*" Then
                    Dim ss() As String
                    ss = Split(sString, ",")
                    ss(UBound(ss)) = "," & ss(UBound(ss))
                    sString = Join(ss, "")
                End If

        End Select

        If sString = "NaN" Then
            DblValue = 0.0

        ElseIf IsNumeric(sString) Then
            DblValue = CDbl(sString)
        End If

    End Function
    Public Function HTML_Secure(ByVal text)
        ' The text is HTML-encoded first, and only then is each carriage return turned into
        ' "<BR>", so the tag is not itself encoded. Line feeds stay in place, and & "" turns
        ' Nothing into "".
        Return Replace(HttpUtility.HtmlEncode(text & ""), vbCr, "<BR>", 1, -1, vbTextCompare)
    End Function
    Public Function JS_Secure(ByVal text)
        ' Backslashes are doubled first so that the backslashes added for quotes are not doubled
        ' again. CR becomes \n and LF is dropped, so CRLF yields one \n, and ";" and "/" are
        ' escaped too.
        Return Replace(Replace(Replace(Replace(Replace(Replace(Replace(text & "", "\", "\\", 1, -1, vbTextCompare), """", "\""", 1, -1, vbTextCompare), "'", "\'", 1, -1, vbTextCompare), vbCr, "\n", 1, -1, vbTextCompare), vbLf, "", 1, -1, vbTextCompare), ";", "\;", 1, -1, vbTextCompare), "/", "\/", 1, -1, vbTextCompare)
    End Function
    Public Function SQL_Secure(ByVal text)
        ' Apostrophes are doubled, so "it's" becomes "it''s", and each "|" becomes "|Chr(124)|".
        Return Replace(Replace(text & "", "'", "''", 1, -1, vbTextCompare), "|", "|Chr(124)|", 1, -1, vbTextCompare)
    End Function
    ''' <summary>
    ''' Turns each pair of hex digits into one character, so "4142" gives "AB". The input must have
    ''' an even length because each pass consumes exactly two characters.
    ''' </summary>
    Public Function HexToString(ByVal sHex As String) As String
        Dim sReturnValue As String = ""
        Dim sCharacterHex As String = ""
        'Start taking 2 digits from the hex value at a time Until there are no more digits
        While sHex.Length > 0
            'Convert the hex code for the character To unicode Char datatype And convert it To string
            sReturnValue = Convert.ToChar(System.Convert.ToUInt32(sHex.Substring(0, 2), 16)).ToString()
            'Append character To output string
            sCharacterHex = sCharacterHex + sReturnValue
            'Remove the processed 2 digits from the Hex value
            sHex = sHex.Substring(2, sHex.Length - 2)
        End While
        Return sCharacterHex
    End Function
    Public Function StringToHex(ByVal Data As String) As String
        'Convert unicode character to hex And append it To Output
        'Remove the processed character from the String
        Dim sHexValue As String
        Dim sHexString As String = ""
        While Data.Length > 0
            ' Hex pads nothing, so a character code below 16 produces a single digit: "AB" gives
            ' "4142" but Chr(9) gives "9". Asc uses the ANSI code page.
            sHexValue = Hex(Asc(Data.Substring(0, 1).ToString()))
            Data = Data.Substring(1, Data.Length - 1)
            sHexString = sHexString + sHexValue
        End While
        Return sHexString
    End Function
    ''' <summary>
    ''' Produces "ZZ" followed by Base64 of a 4-byte original length and the gzip data of the UTF-8
    ''' bytes. DeCompressString reads exactly this layout. Empty input gives "", and a failure
    ''' returns the text "Compress String Error".
    ''' </summary>
    Public Function CompressString(ByVal text As String) As String

        Try
            If text = "" Then Return ""
            If text.Length < 0 Then Return text
            Dim buffer As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
            Dim ms As New MemoryStream()
            ' leaveOpen is True so that ms stays readable after the Using disposes the GZipStream,
            ' which writes out the final compressed block.
            Using zip As GZipStream = New GZipStream(ms, CompressionMode.Compress, True)
                zip.Write(buffer, 0, buffer.Length)
            End Using

            ms.Position = 0
            Dim outStream As New MemoryStream
            Dim compressed As Byte() = New Byte(CInt(ms.Length - 1)) {}
            ms.Read(compressed, 0, compressed.Length)

            Dim gzBuffer As Byte() = New Byte(compressed.Length + 3) {}
            System.Buffer.BlockCopy(compressed, 0, gzBuffer, 4, compressed.Length)
            ' The first four bytes hold the uncompressed byte count in the machine's byte order,
            ' read back with BitConverter.ToInt32.
            System.Buffer.BlockCopy(BitConverter.GetBytes(buffer.Length), 0, gzBuffer, 0, 4)
            CompressString = "ZZ" & Convert.ToBase64String(gzBuffer)
        Catch ex As Exception
            Return "Compress String Error"
        End Try
    End Function
    ''' <summary>
    ''' Only text starting with "ZZ" is decoded; anything else is returned as it is, so uncompressed
    ''' values pass through. A failure returns the text "DeCompress String Error".
    ''' </summary>
    Public Function DeCompressString(ByVal CompressedText As String) As String
        Try
            If CompressedText = "" Then Return ""
            If CompressedText.Length >= 2 AndAlso CompressedText.Substring(0, 2) = "ZZ" Then
                CompressedText = CompressedText.Substring(2)
                ' Base64 uses "+", which URL form decoding turns into a space, so spaces are
                ' turned back before decoding.
                CompressedText = CompressedText.Replace(" ", "+")
                Dim gzBuffer As Byte() = Convert.FromBase64String(CompressedText)
                Using ms As New MemoryStream()

                    Dim msgLength As Integer = BitConverter.ToInt32(gzBuffer, 0)
                    ms.Write(gzBuffer, 4, gzBuffer.Length - 4)

                    ' The buffer is sized from the length header, so it holds exactly the original
                    ' UTF-8 bytes.
                    Dim buffer As Byte() = New Byte(msgLength - 1) {}

                    ms.Position = 0
                    Using zip As GZipStream = New GZipStream(ms, CompressionMode.Decompress)
                        zip.Read(buffer, 0, buffer.Length)
                    End Using
                    Dim s As String = System.Text.Encoding.UTF8.GetString(buffer)
                    Return s
                End Using

            Else
                Return CompressedText
            End If
        Catch ex As Exception
            Return "DeCompress String Error"
        End Try

    End Function
    ''' <summary>
    ''' Returns "" when any of the three regular expressions matches txt, and otherwise returns txt
    ''' unchanged.
    ''' </summary>
    Public Function FixInjection(txt As String) As String
        If System.Text.RegularExpressions.Regex.IsMatch(txt, "/(\%27)|(\')|(\-\-)|(\%23)|(#)/ix ") Then Return ""
        If System.Text.RegularExpressions.Regex.IsMatch(txt, "/((\%3D)|(=))[^\n]*((\%27)|(\')|(\-\-)|(\%3B)|(;))/i ") Then Return ""
        If System.Text.RegularExpressions.Regex.IsMatch(txt, "/\w*((\%27)|(\'))((\%6F)|o|(\%4F))((\%72)|r|(\%52))/ix ") Then Return ""
        Return txt
    End Function
    ''' <summary>
    ''' Shows sError in an alert dialog by adding a script block to the page head. Nothing happens
    ''' when the message is empty or the page is Nothing. page.Header is Nothing unless the page has
    ''' a server-side head, so such a head is required.
    ''' </summary>
    Public Sub displayErrorMessage(page As System.Web.UI.Page, sError As String)
        If sError IsNot Nothing AndAlso sError.Length > 0 AndAlso page IsNot Nothing Then
            ' The message goes into a single-quoted JavaScript string. Line breaks become "<br />"
            ' before backslashes are doubled, so the backslashes then added before apostrophes
            ' stay single.
            sError = sError.Replace(vbCr, "<br />").Replace(vbLf, "").Replace("\", "\\").Replace("'", "\'").Replace("""", "\")
            ' The script picks the parent's top window when a parent exists and its own top window
            ' otherwise, then calls that window's radalert function with the message in an h4, a
            ' 330 by 100 box, and the title 'Error'.
            Dim script As String = "  function getRadAlertWindow()" & vbCrLf & "  {" & vbCrLf & "    if (window.parent)" & vbCrLf & "      return window.parent.top;" & vbCrLf & "     else" & vbCrLf & _
            "    return window.top;" & vbCrLf & "  }" & vbCrLf & "  var wnd = getRadAlertWindow();" & vbCrLf & "  wnd.radalert('<h4>" & sError & "</h4>', 330, 100, 'Error');"
            Dim newScriptTag As System.Web.UI.HtmlControls.HtmlGenericControl = New System.Web.UI.HtmlControls.HtmlGenericControl("script")
            newScriptTag.Attributes.Add("type", "text/javascript")
            newScriptTag.InnerHtml = script
            page.Header.Controls.Add(newScriptTag)
        End If
    End Sub
    ''' <summary>
    ''' Encodes the UTF-8 bytes, writing every byte below 46 or above 126 as "%" and two hex digits.
    ''' For example, "a b" gives "a%20b" and "ø" gives "%C3%B8". "-" (45) is also encoded, while "."
    ''' and "/" are kept. Empty input gives "".
    ''' </summary>
    Public Function URLEncode(ByVal Data As String) As String 'Only %20 for space
        Dim b() As Byte = System.Text.Encoding.UTF8.GetBytes(Data)
        If Data.Length > 0 Then
            Dim ix As Integer
            Dim bx As Byte
            Dim sz As String
            sz = ""
            For ix = 0 To UBound(b)
                bx = b(ix)
                If bx < 46 Or bx > 126 Then
                    sz = sz & "%" & Hex(bx).PadLeft(2, "0"c)
                Else
                    sz = sz & Chr(bx)
                End If
            Next ix
            Return sz
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Drops the last ";"-separated segment that contains "provider" and joins the rest with ";":
    ''' "provider=x;data source=y" gives "data source=y". IndexOf is case-sensitive, so the word
    ''' must be lowercase.
    ''' </summary>
    Public Function RemoveProvider(ByVal sCon As String) As String
        Dim strA As String() = sCon.Split(";"c)
        Dim i As Long
        Dim pProv As Long
        Dim s As String = ""

        For i = 0 To UBound(strA)
            If strA(i).IndexOf("provider") > -1 Then
                pProv = i
            End If
        Next i

        For i = 0 To UBound(strA)
            If i <> pProv Then
                If s = "" Then
                    s = strA(i)
                Else
                    s = s & ";" & strA(i)
                End If
            End If
        Next i
        Return s
    End Function
    ''' <summary>
    ''' Builds size letters from "A" to "Z", each chosen by four fresh bytes from the cryptographic
    ''' generator taken modulo 26. The result is lowercased on request, and size 0 gives "".
    ''' </summary>
    Public Function RandomString(ByVal size As Integer, ByVal lowercase As Boolean) As String
        Dim builder As New System.Text.StringBuilder()
        Dim random As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
        Dim rb(3) As Byte
        Dim ch As Char
        Dim i As Integer
        For i = 0 To size - 1
            random.GetBytes(rb)
            ch = Convert.ToChar(Convert.ToInt32(65 + (BitConverter.ToUInt32(rb, 0) Mod 26UI)))
            builder.Append(ch)
        Next
        If lowercase Then Return builder.ToString().ToLower Else Return builder.ToString()
    End Function
    ''' <summary>
    ''' Pads to two digits: 7 gives "07" and 12 gives "12".
    ''' </summary>
    Public Function lz(i As Integer) As String
        ' Returns 01..09 om i < 10
        If i < 10 Then Return "0" & i Else Return i
    End Function
    ''' <summary>
    ''' Left-pads with zeros to the given width: lz(7, 3) gives "007". A longer number is not cut,
    ''' so lz(1234, 2) gives "1234".
    ''' </summary>
    Public Function lz(i As Integer, ByVal zeros As Integer) As String
        Dim s As String = i
        If s.Length < zeros Then
            For x As Integer = 1 To (zeros - s.Length)
                s = "0" & s
            Next x
        End If
        Return s
    End Function
    ''' <summary>
    ''' Rebuilds a Font from the attribute string that SetFont writes, with a default for each
    ''' missing attribute: Verdana, size 9, point unit, regular style, character set 1, not
    ''' vertical. On any error it shows the exception in a message box and returns that default
    ''' font.
    ''' </summary>
    Public Function GetFont(FontString As String) As Font
        Try

            Dim strFontName As String = GetAttributevalue(FontString, "FontName", "Verdana")
            ' Val reads only "." as a decimal point, which matches Str in SetFont, so the size
            ' round-trips the same in every culture.
            Dim fSize As Single = Val(GetAttributevalue(FontString, "Size", "9"))
            ' The integer defaults become strings through the String parameter, and CType turns
            ' the numeric text back into the enum value.
            Dim eUnit As GraphicsUnit = CType(GetAttributevalue(FontString, "Unit", CInt(GraphicsUnit.Point)), GraphicsUnit)

            Dim eStyle As FontStyle = CType(GetAttributevalue(FontString, "Style", CInt(FontStyle.Regular)), FontStyle)
            Dim GdiCharSet As Integer = CType(GetAttributevalue(FontString, "GdiCharSet", "1"), Integer)
            Dim GdiVerticalFont As Boolean = CType(GetAttributevalue(FontString, "GdiVerticalFont", "False"), Boolean)
            Dim Font As New Font(strFontName, fSize, eStyle, eUnit, CType(GdiCharSet, Byte), GdiVerticalFont)
            Return Font
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return New System.Drawing.Font("Verdana", 9, FontStyle.Regular, GraphicsUnit.Point, CType(1, Byte), False)
        End Try
    End Function
    ''' <summary>
    ''' Writes the font as space-separated name="value" attributes, such as FontName="Verdana"
    ''' Size="9", with Unit and Style as their integer values. Str always uses "." and adds a
    ''' leading space, which Trim removes. A Nothing font gives Nothing.
    ''' </summary>
    Public Function SetFont(Font As System.Drawing.Font) As String
        Dim ret As String = ""
        Try
            If IsNothing(Font) Then Exit Function
            ret &= "FontName=""" & Font.FontFamily.Name & """ "
            ret &= "Size=""" & Trim(Str(Font.Size)) & """ "
            ret &= "Unit=""" & CType(Font.Unit, Integer) & """ "
            ret &= "Style=""" & CType(Font.Style, Integer) & """ "
            ret &= "GdiCharSet=""" & Font.GdiCharSet & """ "
            ret &= "GdiVerticalFont=""" & Font.GdiVerticalFont & """"
            Return ret
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
#Region " ---------------------------- Legger til rette for dataoverflyttning. ----------------------------"

    ''' <summary>
    ''' Replaces an unset Date (1/1/0001 midnight) with 1/1/1900 and returns any other date
    ''' unchanged.
    ''' </summary>
    Public Function GetDGUDate(ByVal InDate As Date) As Date

        Try
            If InDate = Nothing Then Return #1/1/1900#
            Return InDate
        Catch
            Return #1/1/1900#
        End Try

    End Function
    ''' <summary>
    ''' Normalises a dotted number "prefix.suffix" after removing quotes, line breaks and tabs. When
    ''' the prefix is numeric, up to four leading zeros go from the suffix. A trailing non-digit is
    ''' split off, and the parts are right-aligned to widths 3 and 5 with the letter appended. For
    ''' example, "12.0034a" gives " 12.   34a". Other text is returned just cleaned.
    ''' </summary>
    Public Function GetDGUNr(ByVal fldv As String) As String

        'Retur skal umiddelbart fins til høyre eller venstre for streng

        Dim bx As String
        Dim bds As String = ""
        Dim ix As Integer
        Dim ixi As Long
        Dim ixlx As Integer
        Dim iylx As Integer
        Try
            ' The original is kept so that its leading quote can still be seen after the cleaning
            ' removes all quotes.
            bds = fldv
            change(fldv, ChrW(39), "")
            change(fldv, ChrW(34), "")
            change(fldv, vbCrLf, "")
            change(fldv, vbCr, "")
            change(fldv, vbLf, "")
            change(fldv, vbTab, "")

            ix = InStr(fldv, ".", vbTextCompare)
            If ix > 0 Then
                Dim aix As String
                Dim bix As String
                aix = Trim(Mid(fldv, 1, ix - 1))
                If IsNumeric(aix) Then
                    bix = Trim(Mid(fldv & " ", ix + 1))

                    ' remove leading zeros
                    If Len(bix) > 1 Then If Mid(bix, 1, 1) = "0" Then bix = Mid(bix, 2)
                    If Len(bix) > 1 Then If Mid(bix, 1, 1) = "0" Then bix = Mid(bix, 2)
                    If Len(bix) > 1 Then If Mid(bix, 1, 1) = "0" Then bix = Mid(bix, 2)
                    If Len(bix) > 1 Then If Mid(bix, 1, 1) = "0" Then bix = Mid(bix, 2)

                    If bix <> "" Then
                        ' A non-digit last character is kept as ctrl and goes after the padded
                        ' suffix; a digit stays in the suffix and ctrl becomes "".
                        Dim ctrl As String = Mid(bix, Len(bix))
                        If IsNumeric(ctrl) Then
                            ctrl = ""
                        Else
                            bix = Mid(bix, 1, Len(bix) - 1)
                        End If
                        fldv = rpad(aix, 3) & "." & rpad(bix, 5) & ctrl
                    Else
                        fldv = rpad(aix, 3) & "."
                    End If

                End If
            End If
            ' The result is wrapped in the same kind of quote the original began with.
            If Mid(bds, 1, 1) = ChrW(39) Then
                GetDGUNr = ChrW(39) & fldv & ChrW(39)
            ElseIf Mid(bds, 1, 1) = ChrW(34) Then
                GetDGUNr = ChrW(34) & fldv & ChrW(34)
            Else
                GetDGUNr = fldv
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetDGUNr = ""
        End Try

    End Function
    ''' <summary>
    ''' Checks the dotted number form after the same cleaning as GetDGUNr. There must be a dot, a
    ''' numeric prefix of at most 3 characters, and a suffix of at most 5 characters with no further
    ''' dot, and the two parts may not both be shorter than 2. For example, "123.4567B" is True,
    ''' "1.2" is False and "1234.5" is False.
    ''' </summary>
    Public Function IsDGUNr(ByVal fldv As String) As Boolean


        Dim bx As String
        Dim lx As Long
        Dim ix As Integer
        Dim ixi As Long
        Dim ixlx As Integer
        Dim iylx As Integer
        Try
            change(fldv, ChrW(39), "")
            change(fldv, ChrW(34), "")
            change(fldv, vbCrLf, "")
            change(fldv, vbCr, "")
            change(fldv, vbLf, "")
            change(fldv, vbTab, "")
            ix = InStr(fldv, ".", vbTextCompare)
            Dim ctrl As String

            If ix > 0 Then

                Dim bix
                Dim aix
                Dim cix
                aix = Trim(Mid(fldv, 1, ix - 1))
                If Not IsNumeric(aix) Then Return False
                If Len(aix) > 3 Then Return False

                bix = Trim(Mid(fldv & " ", ix + 1))
                If InStr(bix, ".", vbTextCompare) > 0 Then Return False

                If Len(bix) > 5 Then Return False

                ' The last character must be one of the listed digits or letters; Option Compare
                ' Text makes lowercase letters pass as well.
                If InStr("0123456789ABCDEFGHIJKLMNOPQRSTUVXYZ", Right(bix, 1), vbTextCompare) = 0 Then Return False
                If Len(aix) < 2 And Len(bix) < 2 Then Return False

            Else

                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Wraps Guid.TryParse: True when fldv parses as a Guid in any format that TryParse accepts,
    ''' and the parsed value is discarded.
    ''' </summary>
    Public Function IsGuid(fldv As String) As Boolean

        Dim ret As Guid
        Return Guid.TryParse(fldv, ret)

    End Function
#End Region
End Module
