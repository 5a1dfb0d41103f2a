''' <summary>
''' Reads and writes the structural model text file and keeps track of whether the model in memory
''' differs from the state that was last loaded or saved. LoadModel picks one of several layouts
''' from the file header and fills a passed model and diagram state from it. SaveModel writes
''' CurrentModel and AppState.Scale in the current layout. SaveModel, and LoadModel when it fills
''' CurrentModel, then call CaptureModelState, and HasModelChanged compares against that snapshot.
''' The reader walks the file by fixed line positions, so the current-layout reader and SaveModel
''' must keep exactly the same line order. The version helpers compare four-part versions and fetch
''' product information and the latest version over HTTP, returning Nothing when anything fails.
''' </summary>
Module ModelFileIO

    ''' <summary>
    ''' The one format version text that LoadModel reads fully. SaveModel writes it into the header
    ''' of every file. LoadModel compares it with the major and minor text taken from a file's
    ''' header: an exact match selects the full current-layout reader, and a larger Val result means
    ''' the file comes from a newer program.
    ''' </summary>
    Private FileFormatVersion As String = ResourceStrings.Lookup(-418954142)

#Region "  FILE OPERATIONS  "

    ''' <summary>
    ''' Fills the model and diagram passed in from a text model file in one of several layouts,
    ''' chosen by the header. Returns True only when the whole read finishes. Returns False when the
    ''' dialog is cancelled, the header is not recognised, a unit is unknown, the file is newer than
    ''' this format, or any exception occurs. An empty fileName is asked for with the open dialog,
    ''' and the name chosen comes back in it.
    ''' </summary>
    Public Function LoadModel(ByVal model As PelsaNex.ModelAndAnalysis.ModelStructure, ByRef diagram As AppState.DiagramState,
                              ByVal logResult As Boolean, ByRef fileName As String, ByVal keepFilePath As Boolean, ByVal initialDirectory As String) As Boolean
        ' The reader never searches for a section by name. It only counts lines, so each bare
        ' ReadLine whose result is discarded steps over a blank line or a title line at a known
        ' position. Adding, removing or reordering a line on the writing side moves every later
        ' value by one line, and the reader has to be changed to match.
        Dim textLine As String
        Dim fields() As String
        Dim minorVersion As String

        ' A name is asked for only when none is passed in. Because fileName is ByRef, the caller
        ' gets back the path that was chosen and can reuse it, for example to remember the last
        ' opened file.
        If fileName = String.Empty Then

            Dim openDialog As OpenFileDialog = New OpenFileDialog()

            openDialog.DefaultExt = ResourceStrings.Lookup(-418954156)
            ' A filter text without its '|' parts (as the ResourceStrings stand-in gives it) is
            ' refused by the dialog; the dialog then lists every file.
            Try : openDialog.Filter = ResourceStrings.Lookup(-418954167) : Catch ex As ArgumentException : End Try
            openDialog.Title = ResourceStrings.Lookup(-418954205)

            ' An empty initialDirectory leaves the dialog's InitialDirectory unset, so the dialog
            ' opens in its own default folder.
            If initialDirectory <> String.Empty Then openDialog.InitialDirectory = initialDirectory

            ' Both a cancelled dialog and an OK with an empty name return False before the file is
            ' opened, so the model and diagram passed in are left exactly as they were.
            If openDialog.ShowDialog() = DialogResult.OK Then
                If openDialog.FileName.Length > 0 Then
                    fileName = openDialog.FileName
                Else
                    Return False
                End If
            Else
                Return False
            End If

        End If

        ' Everything from opening the file to the last field sits in this Try. Several problems
        ' end up in the Catch below: a missing file, a line read past the end (ReadLine returns
        ' Nothing, and the later .Trim or SplitLine then fails), a field index past the end of a
        ' split line, a node or element number of 0 (index -1), and a CByte value outside 0 to
        ' 255.
        Try

            ' Using disposes the reader on every exit path, including the early Return False
            ' statements for an unknown header, a bad unit or an unsupported version.
            Using reader As New IO.StreamReader(fileName)
                ' header(5) holds six entries, indexes 0 to 5, and all six lines are read before
                ' any check is made. In a file shorter than six lines the missing entries are
                ' Nothing, and VB compares Nothing as an empty string, so the header check simply
                ' fails instead of throwing.
                Dim header(5) As String, headerIndex As Integer

                For headerIndex = 1 To 6

                    textLine = reader.ReadLine
                    header(headerIndex - 1) = textLine

                Next

                ' majorVersion is a String, yet it is assigned the number 1 and tested with Case 1
                ' and Case Is >= 4. VB's implicit conversion makes those tests numeric, so a major
                ' text of "10" goes to the >= 4 branch; a major text that is not a number throws
                ' and ends in the Catch.
                Dim majorVersion As String

                If header(0) = ResourceStrings.Lookup(-418953991) AndAlso header(1) = ResourceStrings.Lookup(-418954029) AndAlso
                   header(2) = ResourceStrings.Lookup(-418953991) AndAlso header(3) = ResourceStrings.Lookup(-418954075) AndAlso
                   header(4) = ResourceStrings.Lookup(-418953991) Then
                    majorVersion = 1

                ElseIf (header(0) = ResourceStrings.Lookup(-418953857) & My.Application.Info.CompanyName.ToString.ToUpper Or
                        header(0) = ResourceStrings.Lookup(-418953865) Or header(0) = ResourceStrings.Lookup(-418953882)) AndAlso
                       (header(2) = My.Application.Info.ProductName.ToString Or
                        header(2) = ResourceStrings.Lookup(-418953904)) Then

                    ' Only the first two parts from SplitVersion are used. The major part chooses
                    ' the reader below, and major and minor together form versionText.
                    Dim versionParts() As String = AppUtilities.SplitVersion(header(4))

                    majorVersion = versionParts(0)
                    minorVersion = versionParts(1)

                Else
                    ' An unrecognised header is reported both in a message box and in the main
                    ' form's message log. The return happens before the model is touched.
                    MsgBox(ResourceStrings.Lookup(-418953922), MsgBoxStyle.Critical, AppState.ProgramTitle)
                    AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, ResourceStrings.Lookup(-418953922),
                                     AnalysisController.MessageKind.Error, 4)

                    Return False
                End If

                ' versionText joins major and minor with a separator text, in the same form as
                ' FileFormatVersion, so the two can be compared as whole strings. In the first
                ' layout minorVersion is Nothing, and VB concatenation treats it as empty, so
                ' versionText ends with the separator.
                Dim versionText As String = majorVersion & ResourceStrings.Lookup(-418953953) & minorVersion

                Select Case majorVersion
                    Case 1

                        ' The first layout stores no units, decimals or accelerations, so these
                        ' are reset to the empty units, the default decimals and zero instead of
                        ' keeping values from the previous model.
                        model.Units = PelsaNex.ModelAndAnalysis.EmptyUnits
                        model.Decimals = PelsaNex.ModelAndAnalysis.DefaultDecimals

                        model.AccelerationX.GivenValue = 0
                        model.AccelerationY.GivenValue = 0

                        ' The first of these two reads steps over a title line. The second holds
                        ' the one count that sizes both the material table and the section table.
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' In this layout one record carries both the material and the section
                        ' data, so record i fills Material(i) and Section(i) together. A count of
                        ' 2 therefore gives Material(0..1) and Section(0..1).
                        model.NumMATERIALS = Val(textLine)
                        ' ReDim with a count of 0 makes the upper bound -1, which in VB gives an
                        ' empty array. The For loops that follow then do not run at all.
                        ReDim model.Material(model.NumMATERIALS - 1)
                        model.NumSECTIONS = Val(textLine)
                        ReDim model.Section(model.NumSECTIONS - 1)

                        textLine = reader.ReadLine

                        ' Each material and section record takes five lines: a leading line that
                        ' is skipped, the elastic modulus, the area, the moment of inertia, and a
                        ' trailing line that is skipped.
                        For materialIndex As Long = 0 To model.NumMATERIALS - 1

                            textLine = reader.ReadLine

                            'read the data

                            textLine = reader.ReadLine.Trim
                            model.Material(materialIndex).E.GivenValue = Val(textLine)

                            ' Density and names are not in this layout. They are set explicitly so
                            ' that no value survives from a model loaded earlier into the same
                            ' structure.
                            model.Material(materialIndex).d.GivenValue = 0
                            model.Material(materialIndex).Name = String.Empty

                            textLine = reader.ReadLine.Trim
                            model.Section(materialIndex).Area.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.Section(materialIndex).I.GivenValue = Val(textLine)

                            model.Section(materialIndex).Name = String.Empty

                            textLine = reader.ReadLine

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' The node count sizes four arrays together (nodes, constraints, springs
                        ' and nodal loads), so one 0-based index means the same node in each of
                        ' them.
                        model.SetNodeCount(Val(textLine))
                        ReDim model.Node(model.NodeCount - 1)
                        ReDim model.Constraint(model.NodeCount - 1)
                        ReDim model.Spring(model.NodeCount - 1)
                        ReDim model.NodalLoad(model.NodeCount - 1)

                        textLine = reader.ReadLine


                        ' Each node record takes ten lines: one skipped line, X, Y, three
                        ' constraint flags, three load components, and a trailing line that is
                        ' read and dropped.
                        For index As Long = 0 To model.NodeCount - 1

                            textLine = reader.ReadLine

                            textLine = reader.ReadLine.Trim
                            model.Node(index).X.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.Node(index).Y.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            ' Each flag goes through Val, then CByte, then ByteToBool. CByte
                            ' throws OverflowException for any value outside 0 to 255, such as -1
                            ' or 300, and that exception ends the load through the Catch with
                            ' False.
                            model.Constraint(index).DXCon = NumericMath.ByteToBool(CByte(Val(textLine)))

                            textLine = reader.ReadLine.Trim
                            model.Constraint(index).DYCon = NumericMath.ByteToBool(CByte(Val(textLine)))

                            textLine = reader.ReadLine.Trim
                            model.Constraint(index).RZCon = NumericMath.ByteToBool(CByte(Val(textLine)))

                            textLine = reader.ReadLine.Trim
                            model.NodalLoad(index).FX.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.NodalLoad(index).FY.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.NodalLoad(index).MZ.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' The element count sizes both the element array and the elemental load
                        ' array, so element i and its load share index i.
                        model.NumELEMENTS = Val(textLine)
                        ReDim model.Element(model.NumELEMENTS - 1)
                        ReDim model.ElementalLoad(model.NumELEMENTS - 1)

                        textLine = reader.ReadLine

                        ' Each element record takes ten lines: one skipped line, node I, node J, a
                        ' material index, two hinge flags, an X load, a Y load, and a trailing
                        ' line.
                        For elementIndex As Long = 0 To model.NumELEMENTS - 1

                            textLine = reader.ReadLine

                            textLine = reader.ReadLine.Trim
                            model.Element(elementIndex).NodeI = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.Element(elementIndex).NodeJ = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            ' The one index is written to both Material and Section because this
                            ' layout pairs material i with section i, as the shared count above
                            ' does.
                            model.Element(elementIndex).Material = Val(textLine)
                            model.Element(elementIndex).Section = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.Element(elementIndex).HingeI = NumericMath.ByteToBool(CByte(Val(textLine)))

                            textLine = reader.ReadLine.Trim
                            model.Element(elementIndex).HingeJ = NumericMath.ByteToBool(CByte(Val(textLine)))

                            textLine = reader.ReadLine.Trim
                            ' The layout gives one load value per direction, and the code copies
                            ' it to both ends. For example, a value of 5 sets fXi = fXj = 5, which
                            ' is a uniform load along the element.
                            model.ElementalLoad(elementIndex).fXi.GivenValue = Val(textLine)
                            model.ElementalLoad(elementIndex).fXj.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim
                            model.ElementalLoad(elementIndex).fYi.GivenValue = Val(textLine)
                            model.ElementalLoad(elementIndex).fYj.GivenValue = Val(textLine)

                            textLine = reader.ReadLine.Trim

                        Next

                        ' One line plus the next 38 are skipped as a block that is not read into
                        ' the model. The line after that is the first place where the optional
                        ' spring data can begin.
                        textLine = reader.ReadLine()

                        For skipIndex As Integer = 1 To 38

                            textLine = reader.ReadLine()

                        Next

                        textLine = reader.ReadLine()

                        ' A line equal to this marker ends the first-layout read through the Skip
                        ' label, which sits at the very end of this Case block. That jump also
                        ' bypasses the spring loop and the redraw below, and the function goes on
                        ' to its success path.
                        If textLine = ResourceStrings.Lookup(-418953961) Then GoTo Skip

                        ' The marker is checked at four fixed positions, and the first match stops
                        ' the read. When no marker appears, the spring count is the third line
                        ' after the fourth check.
                        For skipIndex As Integer = 1 To 3

                            textLine = reader.ReadLine()

                        Next

                        textLine = reader.ReadLine()

                        If textLine = ResourceStrings.Lookup(-418953961) Then GoTo Skip

                        textLine = reader.ReadLine()
                        textLine = reader.ReadLine()

                        If textLine = ResourceStrings.Lookup(-418953961) Then GoTo Skip

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        If textLine = ResourceStrings.Lookup(-418953961) Then GoTo Skip

                        textLine = reader.ReadLine()
                        textLine = reader.ReadLine()
                        textLine = reader.ReadLine()

                        ' VB evaluates a For loop's upper bound once, when the loop starts.
                        ' Reusing textLine inside the loop therefore does not change the number of
                        ' springs read. A count of 0 runs no iterations.
                        For springIndex As Integer = 1 To Val(textLine)

                            textLine = reader.ReadLine

                            ' Spring node numbers in the file are 1-based and are turned into
                            ' 0-based indexes by subtracting 1. A node number of 0 gives index -1,
                            ' and the resulting exception fails the load.
                            Dim springNode As Long = Val(textLine)

                            textLine = reader.ReadLine
                            ' Each spring takes four lines in total: the node number and then the
                            ' three stiffness values. A node listed twice is overwritten by its
                            ' later entry.
                            model.Spring(springNode - 1).KXStif.GivenValue = Val(textLine)


                            textLine = reader.ReadLine
                            model.Spring(springNode - 1).KYStif.GivenValue = Val(textLine)


                            textLine = reader.ReadLine
                            model.Spring(springNode - 1).KZStif.GivenValue = Val(textLine)

                        Next

                        ' Clearing the result kind before the redraw means no stale analysis
                        ' results are drawn over the newly loaded geometry. The redraw uses
                        ' AppState.Scale, not the diagram argument.
                        AppState.ResultKind = AppState.ResultKind2.None

                        Call ViewRenderer.AnimateView(My.Forms.FrmMain.PbxDrawing,
                                   AppState.Scale, False, True, AppState.ResultKind)

Skip:
                    ' The second layout adds accelerations, names, sparse per-node lists and the
                    ' diagram settings. Units and decimals are still absent, so they are reset as
                    ' in the first layout.
                    Case 2
                        model.Units = PelsaNex.ModelAndAnalysis.EmptyUnits
                        model.Decimals = PelsaNex.ModelAndAnalysis.DefaultDecimals

                        ' The first read steps over the acceleration title. The second holds
                        ' AccelerationX, and AccelerationY is on the line after it.
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        model.AccelerationX.GivenValue = Val(textLine)
                        textLine = reader.ReadLine
                        model.AccelerationY.GivenValue = Val(textLine)

                        ' This three-read pattern (a blank line, a title line, then a count)
                        ' starts every later section. Only the third line is used.
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' Material names come first, one per line for the whole count, followed by
                        ' a second block with one data line per material. Both blocks rely on the
                        ' same count.
                        model.NumMATERIALS = Val(textLine)
                        ReDim model.Material(model.NumMATERIALS - 1)

                        For index As Long = 0 To model.NumMATERIALS - 1

                            ' Names are trimmed and cut to their first 20 characters. A
                            ' 25-character name keeps only the first 20, and an empty line gives
                            ' an empty name.
                            textLine = reader.ReadLine.Trim

                            If textLine.Length > 20 Then
                                model.Material(index).Name = textLine.Substring(0, 20)
                            Else
                                model.Material(index).Name = textLine
                            End If

                        Next

                        ' Each data line is split into fields. fields(0) is a running number that
                        ' is ignored, and the line's position decides which material it fills. In
                        ' this layout density comes before the elastic modulus, the reverse of the
                        ' current layout.
                        For index As Long = 0 To model.NumMATERIALS - 1

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            model.Material(index).d.GivenValue = Val(fields(1))
                            model.Material(index).E.GivenValue = Val(fields(2))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' Sections follow the same two-block pattern as materials: names first,
                        ' then data lines with the area in fields(1) and the moment of inertia in
                        ' fields(2).
                        model.NumSECTIONS = Val(textLine)
                        ReDim model.Section(model.NumSECTIONS - 1)

                        For index As Long = 0 To model.NumSECTIONS - 1

                            textLine = reader.ReadLine.Trim

                            If textLine.Length > 20 Then
                                model.Section(index).Name = textLine.Substring(0, 20)
                            Else
                                model.Section(index).Name = textLine
                            End If

                        Next

                        For index As Long = 0 To model.NumSECTIONS - 1

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            model.Section(index).Area.GivenValue = Val(fields(1))
                            model.Section(index).I.GivenValue = Val(fields(2))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' Nodes are filled in line order, and their fields(0) number is ignored.
                        ' Only the Node array is resized here; the per-node property arrays are
                        ' resized in their own sections below, always from NodeCount.
                        model.SetNodeCount(Val(textLine))
                        ReDim model.Node(model.NodeCount - 1)

                        For index As Long = 0 To model.NodeCount - 1

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            model.Node(index).X.GivenValue = Val(fields(1))
                            model.Node(index).Y.GivenValue = Val(fields(2))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' This count is the number of constrained nodes, not the number of nodes.
                        ' The array is sized from NodeCount, so any node not listed keeps the
                        ' default constraint entry of the freshly created array.
                        Dim constraintCount As Long = Val(textLine)
                        ReDim model.Constraint(model.NodeCount - 1)

                        For index As Long = 1 To constraintCount

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            ' Here, unlike for nodes, fields(0) picks the target node, 1-based.
                            ' For example, fields "3", "1", "1", "0" set node index 2 to have DX
                            ' and DY restrained and RZ free.
                            Dim nodeNumber As Long = Val(fields(0))

                            model.Constraint(nodeNumber - 1).DXCon = NumericMath.ByteToBool(CByte(Val(fields(1))))
                            model.Constraint(nodeNumber - 1).DYCon = NumericMath.ByteToBool(CByte(Val(fields(2))))
                            model.Constraint(nodeNumber - 1).RZCon = NumericMath.ByteToBool(CByte(Val(fields(3))))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' Springs are sparse in the same way as constraints: a count of entries,
                        ' then one line per sprung node holding the node number and three
                        ' stiffness values.
                        Dim springCount As Long = Val(textLine)

                        ReDim model.Spring(model.NodeCount - 1)

                        For index As Long = 1 To springCount

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            Dim nodeNumber As Long = Val(fields(0))

                            model.Spring(nodeNumber - 1).KXStif.GivenValue = Val(fields(1))
                            model.Spring(nodeNumber - 1).KYStif.GivenValue = Val(fields(2))
                            model.Spring(nodeNumber - 1).KZStif.GivenValue = Val(fields(3))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' Elements, like nodes, are placed by line order. Every element is listed,
                        ' so fields(0) is not used to choose the slot.
                        model.NumELEMENTS = Val(textLine)
                        ReDim model.Element(model.NumELEMENTS - 1)

                        For index As Long = 1 To model.NumELEMENTS

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            ' The field order after the running number is material, section, node
                            ' I, node J, hinge I, hinge J. Element material and section values are
                            ' stored exactly as they appear in the file, and the node values
                            ' likewise.
                            model.Element(index - 1).Material = Val(fields(1))
                            model.Element(index - 1).Section = Val(fields(2))
                            model.Element(index - 1).NodeI = Val(fields(3))
                            model.Element(index - 1).NodeJ = Val(fields(4))
                            model.Element(index - 1).HingeI = NumericMath.ByteToBool(CByte(Val(fields(5))))
                            model.Element(index - 1).HingeJ = NumericMath.ByteToBool(CByte(Val(fields(6))))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' Nodal loads are sparse: only the nodes listed get FX, FY and MZ. This
                        ' section needs NodeCount from the node section above, because it sizes
                        ' the array from it.
                        Dim nodalLoadCount As Long = Val(textLine)

                        ReDim model.NodalLoad(model.NodeCount - 1)

                        For index As Long = 1 To nodalLoadCount

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            Dim nodeNumber As Long = Val(fields(0))

                            model.NodalLoad(nodeNumber - 1).FX.GivenValue = Val(fields(1))
                            model.NodalLoad(nodeNumber - 1).FY.GivenValue = Val(fields(2))
                            model.NodalLoad(nodeNumber - 1).MZ.GivenValue = Val(fields(3))

                        Next

                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        ' The elemental load array is sized from NumELEMENTS, so it must come
                        ' after the element section. Each entry's fields(0) is a 1-based element
                        ' number.
                        Dim elementalLoadCount As Long = Val(textLine)
                        ReDim model.ElementalLoad(model.NumELEMENTS - 1)

                        For index As Long = 1 To elementalLoadCount

                            textLine = reader.ReadLine

                            fields = AppUtilities.SplitLine(textLine)

                            Dim elementNumber As Long = Val(fields(0))

                            ' The four values are the X load at end i, the X load at end j, the Y
                            ' load at end i and the Y load at end j, in that order.
                            model.ElementalLoad(elementNumber - 1).fXi.GivenValue = Val(fields(1))
                            model.ElementalLoad(elementNumber - 1).fXj.GivenValue = Val(fields(2))
                            model.ElementalLoad(elementNumber - 1).fYi.GivenValue = Val(fields(3))
                            model.ElementalLoad(elementNumber - 1).fYj.GivenValue = Val(fields(4))

                        Next

                        ' The diagram block ends the file. It holds eight values in a fixed order
                        ' (factor, style, detail, centre X, centre Y, zoom, width, height), the
                        ' same order that SaveModel writes and CaptureModelState stores.
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine
                        textLine = reader.ReadLine

                        diagram.Diagram.Factor = Val(textLine)

                        textLine = reader.ReadLine

                        ' CInt rounds to the nearest even integer at .5, so a stored style of 2.5
                        ' becomes 2 and 3.5 becomes 4.
                        diagram.Diagram.Style = CInt(Val(textLine))

                        textLine = reader.ReadLine

                        diagram.Diagram.Detail = CInt(Val(textLine))

                        textLine = reader.ReadLine

                        diagram.View.CenterX = Val(textLine)

                        textLine = reader.ReadLine

                        diagram.View.CenterY = Val(textLine)

                        textLine = reader.ReadLine

                        diagram.View.Zoom = Val(textLine)

                        textLine = reader.ReadLine

                        diagram.View.Width = Val(textLine)

                        textLine = reader.ReadLine

                        diagram.View.Height = Val(textLine)

                    ' For major version 3 only the listed version texts are read, all with the
                    ' second layout. Any other 3.x text goes to the Else branch.
                    Case 3

                        If versionText = ResourceStrings.Lookup(-418953740) OrElse
                           versionText = ResourceStrings.Lookup(-418953746) OrElse
                           versionText = ResourceStrings.Lookup(-418953760) OrElse
                           versionText = ResourceStrings.Lookup(-418953766) OrElse
                           versionText = ResourceStrings.Lookup(-418953780) OrElse
                           versionText = ResourceStrings.Lookup(-418953786) Then

                            '-----------

                            model.Units = PelsaNex.ModelAndAnalysis.EmptyUnits
                            ' From here to the diagram block the steps are line for line the same
                            ' as the major version 2 branch, including density coming before the
                            ' elastic modulus in the material data lines.
                            model.Decimals = PelsaNex.ModelAndAnalysis.DefaultDecimals

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.AccelerationX.GivenValue = Val(textLine)
                            textLine = reader.ReadLine
                            model.AccelerationY.GivenValue = Val(textLine)

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.NumMATERIALS = Val(textLine)
                            ReDim model.Material(model.NumMATERIALS - 1)

                            For index As Long = 0 To model.NumMATERIALS - 1

                                textLine = reader.ReadLine.Trim

                                If textLine.Length > 20 Then
                                    model.Material(index).Name = textLine.Substring(0, 20)
                                Else
                                    model.Material(index).Name = textLine
                                End If

                            Next

                            For index As Long = 0 To model.NumMATERIALS - 1

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                ' The material columns here are density in fields(1) and the
                                ' elastic modulus in fields(2). This matches version 2 and is the
                                ' opposite of the current-layout reader.
                                model.Material(index).d.GivenValue = Val(fields(1))
                                model.Material(index).E.GivenValue = Val(fields(2))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.NumSECTIONS = Val(textLine)
                            ReDim model.Section(model.NumSECTIONS - 1)

                            For index As Long = 0 To model.NumSECTIONS - 1

                                textLine = reader.ReadLine.Trim

                                If textLine.Length > 20 Then
                                    model.Section(index).Name = textLine.Substring(0, 20)
                                Else
                                    model.Section(index).Name = textLine
                                End If

                            Next

                            For index As Long = 0 To model.NumSECTIONS - 1

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                model.Section(index).Area.GivenValue = Val(fields(1))
                                model.Section(index).I.GivenValue = Val(fields(2))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.SetNodeCount(Val(textLine))
                            ReDim model.Node(model.NodeCount - 1)

                            For index As Long = 0 To model.NodeCount - 1

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                model.Node(index).X.GivenValue = Val(fields(1))
                                model.Node(index).Y.GivenValue = Val(fields(2))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim constraintCount As Long = Val(textLine)
                            ' As in version 2, the constraint, spring and nodal load arrays are
                            ' sized from NodeCount, so they depend on the node section having been
                            ' read first.
                            ReDim model.Constraint(model.NodeCount - 1)

                            For index As Long = 1 To constraintCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim nodeNumber As Long = Val(fields(0))

                                model.Constraint(nodeNumber - 1).DXCon = NumericMath.ByteToBool(CByte(Val(fields(1))))
                                model.Constraint(nodeNumber - 1).DYCon = NumericMath.ByteToBool(CByte(Val(fields(2))))
                                model.Constraint(nodeNumber - 1).RZCon = NumericMath.ByteToBool(CByte(Val(fields(3))))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim springCount As Long = Val(textLine)
                            ReDim model.Spring(model.NodeCount - 1)

                            For index As Long = 1 To springCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim nodeNumber As Long = Val(fields(0))

                                model.Spring(nodeNumber - 1).KXStif.GivenValue = Val(fields(1))
                                model.Spring(nodeNumber - 1).KYStif.GivenValue = Val(fields(2))
                                model.Spring(nodeNumber - 1).KZStif.GivenValue = Val(fields(3))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.NumELEMENTS = Val(textLine)
                            ReDim model.Element(model.NumELEMENTS - 1)

                            For index As Long = 1 To model.NumELEMENTS

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                model.Element(index - 1).Material = Val(fields(1))
                                model.Element(index - 1).Section = Val(fields(2))
                                model.Element(index - 1).NodeI = Val(fields(3))
                                model.Element(index - 1).NodeJ = Val(fields(4))
                                model.Element(index - 1).HingeI = NumericMath.ByteToBool(CByte(Val(fields(5))))
                                model.Element(index - 1).HingeJ = NumericMath.ByteToBool(CByte(Val(fields(6))))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim nodalLoadCount As Long = Val(textLine)

                            ReDim model.NodalLoad(model.NodeCount - 1)

                            For index As Long = 1 To nodalLoadCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim nodeNumber As Long = Val(fields(0))

                                model.NodalLoad(nodeNumber - 1).FX.GivenValue = Val(fields(1))
                                model.NodalLoad(nodeNumber - 1).FY.GivenValue = Val(fields(2))
                                model.NodalLoad(nodeNumber - 1).MZ.GivenValue = Val(fields(3))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim elementalLoadCount As Long = Val(textLine)
                            ReDim model.ElementalLoad(model.NumELEMENTS - 1)

                            For index As Long = 1 To elementalLoadCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim elementNumber As Long = Val(fields(0))

                                model.ElementalLoad(elementNumber - 1).fXi.GivenValue = Val(fields(1))
                                model.ElementalLoad(elementNumber - 1).fXj.GivenValue = Val(fields(2))
                                model.ElementalLoad(elementNumber - 1).fYi.GivenValue = Val(fields(3))
                                model.ElementalLoad(elementNumber - 1).fYj.GivenValue = Val(fields(4))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            diagram.Diagram.Factor = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.Diagram.Style = CInt(Val(textLine))

                            textLine = reader.ReadLine

                            diagram.Diagram.Detail = CInt(Val(textLine))

                            textLine = reader.ReadLine

                            diagram.View.CenterX = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.CenterY = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.Zoom = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.Width = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.Height = Val(textLine)

                        Else
                            ' Any other version 3 text is not read, so the load fails.
                            MsgBox(ResourceStrings.Lookup(-418953922), MsgBoxStyle.Critical, AppState.ProgramTitle)
                            Return False
                        End If

                    ' Every major number from 4 upward arrives here. Only an exact match with
                    ' FileFormatVersion is read; otherwise the file is either reported as newer or
                    ' rejected.
                    Case Is >= 4

                        ' The exact string match means that, for example, a file whose version
                        ' text differs from FileFormatVersion only in its minor part is not read
                        ' by this block.
                        If versionText = FileFormatVersion Then

                            ' unitsValid collects problems from all eighteen unit lines, so every
                            ' line is consumed before the load is abandoned once, after the block.
                            Dim unitsValid As Boolean = True

                            ' The line after the six-line header is skipped. Each of the next
                            ' eighteen lines holds one quantity's label, unit and number of
                            ' decimals, in the order SaveModel writes them.
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine.Trim

                            ' The number of fields decides the meaning: three fields are a label,
                            ' a unit and decimals; two fields are a label and decimals with no
                            ' unit. Any other count marks the units as invalid.
                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                ' The unit name is normalised before the lookup, and the
                                ' normalised form is what gets stored in the model, so later code
                                ' sees the same spelling that HasUnit accepted.
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                ' HasUnit checks the unit against the list for this quantity kind.
                                ' A unit valid for another quantity, such as a force unit on the
                                ' coordinates line, still fails here.
                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Coordinates) Then
                                    unitsValid = False
                                End If

                                ' The unit and decimals are stored even when the check failed. If
                                ' the load is then abandoned, the model passed in keeps these
                                ' partly updated units.
                                model.Units.Coordinates = fields(1)
                                model.Decimals.Coordinates = fields(2)
                            ElseIf fields.Length = 2 Then
                                ' With only two fields the quantity has no unit, and the second
                                ' field is taken as its decimals.
                                model.Units.Coordinates = String.Empty
                                model.Decimals.Coordinates = fields(1)
                            Else
                                ' A line with one field, or more than three, cannot be read as a
                                ' unit line. It is flagged but still consumed, so the lines that
                                ' follow stay in step.
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Acceleration) Then
                                    unitsValid = False
                                End If

                                model.Units.Acceleration = fields(1)
                                model.Decimals.Acceleration = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Acceleration = String.Empty
                                model.Decimals.Acceleration = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.ElasticModulus) Then
                                    unitsValid = False
                                End If

                                model.Units.ElasticModulus = fields(1)
                                model.Decimals.ElasticModulus = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.ElasticModulus = String.Empty
                                model.Decimals.ElasticModulus = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Density) Then
                                    unitsValid = False
                                End If

                                model.Units.Density = fields(1)
                                model.Decimals.Density = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Density = String.Empty
                                model.Decimals.Density = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Area) Then
                                    unitsValid = False
                                End If

                                model.Units.Area = fields(1)
                                model.Decimals.Area = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Area = String.Empty
                                model.Decimals.Area = fields(1)
                            Else
                                unitsValid = False
                            End If


                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.MomentOfInertia) Then
                                    unitsValid = False
                                End If

                                model.Units.MomentOfInertia = fields(1)
                                model.Decimals.MomentOfInertia = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.MomentOfInertia = String.Empty
                                model.Decimals.MomentOfInertia = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.SectionDims) Then
                                    unitsValid = False
                                End If

                                model.Units.SectionDims = fields(1)
                                model.Decimals.SectionDims = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.SectionDims = String.Empty
                                model.Decimals.SectionDims = fields(1)
                            Else
                                unitsValid = False
                            End If


                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Stiffness) Then
                                    unitsValid = False
                                End If

                                model.Units.Stiffness = fields(1)
                                model.Decimals.Stiffness = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Stiffness = String.Empty
                                model.Decimals.Stiffness = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.RotationalStiffness) Then
                                    unitsValid = False
                                End If

                                model.Units.RotationalStiffness = fields(1)
                                model.Decimals.RotationalStiffness = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.RotationalStiffness = String.Empty
                                model.Decimals.RotationalStiffness = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Force) Then
                                    unitsValid = False
                                End If

                                model.Units.Force = fields(1)
                                model.Decimals.Force = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Force = String.Empty
                                model.Decimals.Force = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Moment) Then
                                    unitsValid = False
                                End If

                                model.Units.Moment = fields(1)
                                model.Decimals.Moment = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Moment = String.Empty
                                model.Decimals.Moment = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.DistributedLoad) Then
                                    unitsValid = False
                                End If

                                model.Units.DistributedLoad = fields(1)
                                model.Decimals.DistributedLoad = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.DistributedLoad = String.Empty
                                model.Decimals.DistributedLoad = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Angle) Then
                                    unitsValid = False
                                End If

                                model.Units.Angle = fields(1)
                                model.Decimals.Angle = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Angle = String.Empty
                                model.Decimals.Angle = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                ' The model field is named Length1, but it is checked against the
                                ' Length quantity kind.
                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Length) Then
                                    unitsValid = False
                                End If

                                model.Units.Length1 = fields(1)
                                model.Decimals.Length1 = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Length1 = String.Empty
                                model.Decimals.Length1 = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Volume) Then
                                    unitsValid = False
                                End If

                                model.Units.Volume = fields(1)
                                model.Decimals.Volume = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Volume = String.Empty
                                model.Decimals.Volume = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Mass) Then
                                    unitsValid = False
                                End If

                                model.Units.Mass = fields(1)
                                model.Decimals.Mass = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Mass = String.Empty
                                model.Decimals.Mass = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Displacement) Then
                                    unitsValid = False
                                End If

                                model.Units.Displacement = fields(1)
                                model.Decimals.Displacement = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Displacement = String.Empty
                                model.Decimals.Displacement = fields(1)
                            Else
                                unitsValid = False
                            End If

                            textLine = reader.ReadLine.Trim

                            fields = AppUtilities.SplitLine(textLine)

                            If fields.Length = 3 Then
                                fields(1) = AppUtilities.NormalizeUnitName(fields(1))

                                If Not UnitConversion.HasUnit(fields(1), PelsaNex.ModelAndAnalysis.QuantityKind.Rotation) Then
                                    unitsValid = False
                                End If

                                model.Units.Rotation = fields(1)
                                model.Decimals.Rotation = fields(2)
                            ElseIf fields.Length = 2 Then
                                model.Units.Rotation = String.Empty
                                model.Decimals.Rotation = fields(1)
                            Else
                                unitsValid = False
                            End If

                            ' The blank line after the unit block is read before the flag is
                            ' checked, which keeps the order the same as the writer's, where a
                            ' blank line follows the last unit line.
                            textLine = reader.ReadLine
                            If Not unitsValid Then
                                MsgBox(ResourceStrings.Lookup(-418953800), MsgBoxStyle.Critical, AppState.ProgramTitle)
                                AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, ResourceStrings.Lookup(-418953620),
                                                AnalysisController.MessageKind.Error, 4)
                                ' Returning here leaves the units and decimals already assigned in
                                ' the model. No geometry has been read yet, and no snapshot is
                                ' taken.
                                Return False
                            End If

                            ' The acceleration title comes first, then AccelerationX and
                            ' AccelerationY on the next two lines, matching the acceleration block
                            ' that SaveModel writes.
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.AccelerationX.GivenValue = Val(textLine)
                            textLine = reader.ReadLine
                            model.AccelerationY.GivenValue = Val(textLine)

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            ' From here on the sections come in the same order and shape as in the
                            ' older layouts (blank, title, count, data), except for the material
                            ' column order below.
                            model.NumMATERIALS = Val(textLine)
                            ReDim model.Material(model.NumMATERIALS - 1)

                            For index As Long = 0 To model.NumMATERIALS - 1

                                textLine = reader.ReadLine.Trim

                                If textLine.Length > 20 Then
                                    model.Material(index).Name = textLine.Substring(0, 20)
                                Else
                                    model.Material(index).Name = textLine
                                End If

                            Next

                            For index As Long = 0 To model.NumMATERIALS - 1

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                ' In the current layout the elastic modulus is in fields(1) and
                                ' the density in fields(2). The material data lines that SaveModel
                                ' writes through Material.ToString have to match this column
                                ' order.
                                model.Material(index).E.GivenValue = Val(fields(1))
                                model.Material(index).d.GivenValue = Val(fields(2))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            model.NumSECTIONS = Val(textLine)
                            ReDim model.Section(model.NumSECTIONS - 1)

                            For index As Long = 0 To model.NumSECTIONS - 1

                                textLine = reader.ReadLine.Trim

                                If textLine.Length > 20 Then
                                    model.Section(index).Name = textLine.Substring(0, 20)
                                Else
                                    model.Section(index).Name = textLine
                                End If

                            Next

                            For index As Long = 0 To model.NumSECTIONS - 1

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                model.Section(index).Area.GivenValue = Val(fields(1))
                                model.Section(index).I.GivenValue = Val(fields(2))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            ' NodeCount is set through SetNodeCount and then read back to size the
                            ' array. The constraint, spring and nodal load sections below size
                            ' their arrays from this value.
                            model.SetNodeCount(Val(textLine))
                            ReDim model.Node(model.NodeCount - 1)

                            For index As Long = 0 To model.NodeCount - 1

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                model.Node(index).X.GivenValue = Val(fields(1))
                                model.Node(index).Y.GivenValue = Val(fields(2))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim constraintCount As Long = Val(textLine)
                            ReDim model.Constraint(model.NodeCount - 1)

                            For index As Long = 1 To constraintCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                ' The number before the flags is the 1-based node number. For
                                ' example, "1" with flags 1, 1, 1 restrains node index 0 in all
                                ' three directions.
                                Dim nodeNumber As Long = Val(fields(0))

                                model.Constraint(nodeNumber - 1).DXCon = NumericMath.ByteToBool(CByte(Val(fields(1))))
                                model.Constraint(nodeNumber - 1).DYCon = NumericMath.ByteToBool(CByte(Val(fields(2))))
                                model.Constraint(nodeNumber - 1).RZCon = NumericMath.ByteToBool(CByte(Val(fields(3))))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim springCount As Long = Val(textLine)
                            ReDim model.Spring(model.NodeCount - 1)

                            For index As Long = 1 To springCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim nodeNumber As Long = Val(fields(0))

                                model.Spring(nodeNumber - 1).KXStif.GivenValue = Val(fields(1))
                                model.Spring(nodeNumber - 1).KYStif.GivenValue = Val(fields(2))
                                model.Spring(nodeNumber - 1).KZStif.GivenValue = Val(fields(3))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            ' All elements are listed in order, and each line fills slot index -
                            ' 1, whatever number it carries in fields(0).
                            model.NumELEMENTS = Val(textLine)
                            ReDim model.Element(model.NumELEMENTS - 1)

                            For index As Long = 1 To model.NumELEMENTS

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                model.Element(index - 1).Material = Val(fields(1))
                                model.Element(index - 1).Section = Val(fields(2))
                                model.Element(index - 1).NodeI = Val(fields(3))
                                model.Element(index - 1).NodeJ = Val(fields(4))
                                model.Element(index - 1).HingeI = NumericMath.ByteToBool(CByte(Val(fields(5))))
                                model.Element(index - 1).HingeJ = NumericMath.ByteToBool(CByte(Val(fields(6))))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim nodalLoadCount As Long = Val(textLine)

                            ReDim model.NodalLoad(model.NodeCount - 1)

                            For index As Long = 1 To nodalLoadCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim nodeNumber As Long = Val(fields(0))

                                model.NodalLoad(nodeNumber - 1).FX.GivenValue = Val(fields(1))
                                model.NodalLoad(nodeNumber - 1).FY.GivenValue = Val(fields(2))
                                model.NodalLoad(nodeNumber - 1).MZ.GivenValue = Val(fields(3))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            Dim elementalLoadCount As Long = Val(textLine)
                            ' Elemental loads are sized from the element count just read and
                            ' filled only for the elements listed. Any element not listed keeps
                            ' the defaults of the new array.
                            ReDim model.ElementalLoad(model.NumELEMENTS - 1)

                            For index As Long = 1 To elementalLoadCount

                                textLine = reader.ReadLine

                                fields = AppUtilities.SplitLine(textLine)

                                Dim elementNumber As Long = Val(fields(0))

                                model.ElementalLoad(elementNumber - 1).fXi.GivenValue = Val(fields(1))
                                model.ElementalLoad(elementNumber - 1).fXj.GivenValue = Val(fields(2))
                                model.ElementalLoad(elementNumber - 1).fYi.GivenValue = Val(fields(3))
                                model.ElementalLoad(elementNumber - 1).fYj.GivenValue = Val(fields(4))

                            Next

                            textLine = reader.ReadLine
                            textLine = reader.ReadLine
                            textLine = reader.ReadLine

                            ' These eight values go into the diagram argument, not into
                            ' AppState.Scale. The caller decides whether that diagram is the live
                            ' one.
                            diagram.Diagram.Factor = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.Diagram.Style = CInt(Val(textLine))

                            textLine = reader.ReadLine

                            diagram.Diagram.Detail = CInt(Val(textLine))

                            textLine = reader.ReadLine

                            diagram.View.CenterX = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.CenterY = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.Zoom = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.Width = Val(textLine)

                            textLine = reader.ReadLine

                            diagram.View.Height = Val(textLine)

                        ElseIf Val(versionText) > Val(FileFormatVersion) Then

                            ' The message names the running application's major and minor version,
                            ' so the user can compare it with the version of the file.
                            MsgBox(ResourceStrings.Lookup(-418953676) &
                                         My.Application.Info.Version.Major &
                                         ResourceStrings.Lookup(-418953953) &
                                         My.Application.Info.Version.Minor &
                                         ResourceStrings.Lookup(-418953722), MsgBoxStyle.Critical, AppState.ProgramTitle)
                            AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, ResourceStrings.Lookup(-418953523),
                                            AnalysisController.MessageKind.Error, 4)
                            Return False
                        Else
                            ' An older 4.x text is not read either.
                            MsgBox(ResourceStrings.Lookup(-418953922), MsgBoxStyle.Critical, AppState.ProgramTitle)
                            Return False
                        End If

                End Select

                ' The explicit Close comes before leaving the Using block; disposing an already
                ' closed reader does nothing more.
                reader.Close()

            End Using

            ' When keepFilePath is True the current file path is left unchanged, as it is for a
            ' file merged into the model. Otherwise the file just read becomes the current file.
            If keepFilePath Then Else AppState.CurrentFilePath = fileName

            ' The log entry takes its name from CurrentFilePath. When keepFilePath is True it
            ' therefore names the file that was current before, not the file just read.
            If logResult Then AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, ResourceStrings.Lookup(-418953361) & IO.Path.GetFileName(AppState.CurrentFilePath) & ResourceStrings.Lookup(-418953373),
                             AnalysisController.MessageKind.Information, 4)

            ' The snapshot is taken from CurrentModel and AppState.Scale, so it is taken only when
            ' the file was loaded into CurrentModel; a load into another model (an import) leaves
            ' the saved state of the user's model alone.
            If model Is PelsaNex.ModelAndAnalysis.CurrentModel Then Call CaptureModelState()

            ' True is returned only after the selected layout has been read to its end and the
            ' Using block has closed the file.
            Return True

        Catch ex As Exception

            ' Whatever was filled before the exception stays in model and diagram; nothing is
            ' rolled back. The exception text is shown and logged after a fixed prefix.
            MsgBox(ResourceStrings.Lookup(-418953402) & ex.Message, MsgBoxStyle.Critical, AppState.ProgramTitle)
            AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, ResourceStrings.Lookup(-418953402) & ex.Message,
                            AnalysisController.MessageKind.Error, 4)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes CurrentModel, whatever model the caller is working with, in the current layout,
    ''' together with the view settings from AppState.Scale. The dialog is shown when no name is
    ''' given or when the name ends with one particular four-character text. On success the write
    ''' also becomes the saved snapshot and the current file path.
    ''' </summary>
    Public Function SaveModel(ByVal fileName As String) As Boolean

        Dim materialIndex As Integer
        Dim textLine As String

        ' OrElse keeps Substring from running on an empty name. The dialog is used either for a
        ' new file or when the given name has that one four-character ending, so such a name is
        ' never overwritten without asking.
        If fileName = String.Empty OrElse fileName.Substring(fileName.Length - 4) = ResourceStrings.Lookup(-418953439) Then

            Dim saveDialog As New SaveFileDialog

            With saveDialog

                .DefaultExt = ResourceStrings.Lookup(-418954156)
                ' A filter text the dialog refuses throws ArgumentException. That is caught so the
                ' dialog still opens, listing every file.
                Try : .Filter = ResourceStrings.Lookup(-418953452) : Catch ex As ArgumentException : End Try
                .Title = ResourceStrings.Lookup(-418954205)

                ' The suggested name starts from AppUtilities.DefaultFileName. When it has the
                ' same four-character ending that forced the dialog, that ending is replaced with
                ' another text, so the suggestion does not carry it.
                textLine = AppUtilities.DefaultFileName()

                If textLine.Substring(textLine.Length - 4) = ResourceStrings.Lookup(-418953439) Then textLine = textLine.Substring(0, textLine.Length - 4) & ResourceStrings.Lookup(-418953232)

                .FileName = textLine

                ' Cancelling the dialog, or accepting an empty name, returns False before any file
                ' is created.
                If .ShowDialog() = DialogResult.OK Then

                    If .FileName.Length > 0 Then
                        fileName = .FileName
                    Else
                        Return False
                    End If

                Else : Return False
                End If

            End With

        End If

        Dim elementIndex, itemIndex As Integer

        Try

            ' Creating a StreamWriter on a path overwrites an existing file at once. If an
            ' exception occurs later in this block, that file holds only the lines written up to
            ' that point.
            Using writer As New IO.StreamWriter(fileName)

                ' The header text combines the product name with FileFormatVersion, so a file
                ' saved here is read back by the exact-match branch of LoadModel.
                textLine = ResourceStrings.Lookup(-418953244) &
                         My.Application.Info.ProductName.ToString &
                         ResourceStrings.Lookup(-418953276) & FileFormatVersion & ResourceStrings.Lookup(-418953302)
                writer.WriteLine(textLine)
                writer.WriteLine(ResourceStrings.Lookup(-418953309))

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418953328) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Coordinates & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Coordinates)

                ' Each unit line is label, unit, separator, decimals. With an empty unit,
                ' LoadModel reads the line as two fields and stores no unit.
                writer.WriteLine(ResourceStrings.Lookup(-418955141) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Acceleration & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Acceleration)

                writer.WriteLine(ResourceStrings.Lookup(-418955161) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.ElasticModulus & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.ElasticModulus)

                writer.WriteLine(ResourceStrings.Lookup(-418955186) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Density & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Density)

                writer.WriteLine(ResourceStrings.Lookup(-418955203) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Area & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Area)

                writer.WriteLine(ResourceStrings.Lookup(-418955223) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.MomentOfInertia & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.MomentOfInertia)

                writer.WriteLine(ResourceStrings.Lookup(-418955249) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.SectionDims & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.SectionDims)

                writer.WriteLine(ResourceStrings.Lookup(-418955023) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Stiffness & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Stiffness)

                writer.WriteLine(ResourceStrings.Lookup(-418955056) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.RotationalStiffness & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.RotationalStiffness)

                writer.WriteLine(ResourceStrings.Lookup(-418955084) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Force & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Force)

                writer.WriteLine(ResourceStrings.Lookup(-418955095) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Moment & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Moment)

                writer.WriteLine(ResourceStrings.Lookup(-418955105) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.DistributedLoad & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.DistributedLoad)

                writer.WriteLine(ResourceStrings.Lookup(-418955129) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Angle & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Angle)

                writer.WriteLine(ResourceStrings.Lookup(-418954892) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Length1 & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Length1)

                writer.WriteLine(ResourceStrings.Lookup(-418954902) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Volume & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Volume)

                writer.WriteLine(ResourceStrings.Lookup(-418954920) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Mass & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Mass)

                writer.WriteLine(ResourceStrings.Lookup(-418954932) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Displacement & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Displacement)

                writer.WriteLine(ResourceStrings.Lookup(-418954952) & PelsaNex.ModelAndAnalysis.CurrentModel.Units.Rotation & ResourceStrings.Lookup(-418953341) &
                             PelsaNex.ModelAndAnalysis.CurrentModel.Decimals.Rotation)

                ' This blank line is the one LoadModel reads just before checking unitsValid.
                writer.WriteLine()

                '-----------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954968))

                ' The accelerations are written one per line with no other text, because the
                ' loader reads each of these lines with Val.
                writer.WriteLine(PelsaNex.ModelAndAnalysis.CurrentModel.AccelerationX.GivenValue.ToString)
                writer.WriteLine(PelsaNex.ModelAndAnalysis.CurrentModel.AccelerationY.GivenValue.ToString)

                writer.WriteLine()

                '--------------------------------------------------------------------------------------------------------------
                writer.WriteLine(ResourceStrings.Lookup(-418954989))

                ' The count is written before the names and also governs the data lines below,
                ' because the loader reads both blocks with that one count.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.NumMATERIALS))
                For materialIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NumMATERIALS
                    writer.WriteLine(PelsaNex.ModelAndAnalysis.CurrentModel.Material(materialIndex - 1).Name)
                Next

                For materialIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NumMATERIALS
                    ' Each data line is the 1-based index, a separator, and Material.ToString. The
                    ' loader ignores the index and places materials by line order.
                    textLine = materialIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Material(materialIndex - 1).ToString

                    writer.WriteLine(textLine)
                Next

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine()
                writer.WriteLine(ResourceStrings.Lookup(-418954763))

                ' Sections are written in the same two-block form as materials: the count, all
                ' names, then the numbered data lines.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.NumSECTIONS))
                For itemIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NumSECTIONS
                    writer.WriteLine(PelsaNex.ModelAndAnalysis.CurrentModel.Section(itemIndex - 1).Name)
                Next

                For itemIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NumSECTIONS
                    textLine = itemIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Section(itemIndex - 1).ToString

                    writer.WriteLine(textLine)
                Next

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine()
                writer.WriteLine(ResourceStrings.Lookup(-418954779))

                ' Node lines carry the index, X and Y. Every node is written, so the count equals
                ' NodeCount and the loader can fill nodes by line order.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.NodeCount))
                For itemIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NodeCount
                    writer.WriteLine(itemIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Node(itemIndex - 1).X.GivenValue & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Node(itemIndex - 1).Y.GivenValue)
                Next

                writer.WriteLine()

                '---------------------------------------------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954790))

                ' The loader reads exactly this many constraint lines, so the count must equal the
                ' number of nodes for which IsNodeConstrained is True below. For example, with 5
                ' nodes of which 1 and 4 are constrained, the count is 2 and the lines start with
                ' 1 and 4.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.CountConstrainedNodes))

                For itemIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NodeCount
                    ' IsNodeConstrained takes the 1-based number, while the Constraint array is
                    ' 0-based, hence itemIndex - 1. The written number is the 1-based node the
                    ' loader turns back into an index.
                    If PelsaNex.ModelAndAnalysis.CurrentModel.IsNodeConstrained(itemIndex) Then
                        writer.WriteLine(itemIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Constraint(itemIndex - 1).ToString)
                    End If
                Next

                writer.WriteLine()

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954811))

                ' As with constraints, CountSprungNodes must agree with the nodes for which
                ' HasSpring is True, or the loader would read too few lines or read into the next
                ' section.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.CountSprungNodes))

                For itemIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NodeCount
                    If PelsaNex.ModelAndAnalysis.CurrentModel.HasSpring(itemIndex) Then
                        writer.WriteLine(itemIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Spring(itemIndex - 1).ToString)
                    End If
                Next

                writer.WriteLine()

                '---------------------------------------------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954828))

                ' Every element is written, numbered from 1, since the loader places elements by
                ' line order rather than by number.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.NumELEMENTS))

                For elementIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NumELEMENTS
                    writer.WriteLine(elementIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.Element(elementIndex - 1).ToString)
                Next

                writer.WriteLine()

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954844))

                ' Only nodes with a load are written, each with its 1-based number. The count
                ' before them must match the number of lines the loop produces.
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.CountLoadedNodes))

                For itemIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NodeCount
                    If PelsaNex.ModelAndAnalysis.CurrentModel.HasNodalLoad(itemIndex) Then
                        writer.WriteLine(itemIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.NodalLoad(itemIndex - 1).ToString)
                    End If
                Next

                writer.WriteLine()

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954857))
                ' Only loaded elements are listed, each with its 1-based element number, which the
                ' loader uses to pick ElementalLoad(number - 1).
                writer.WriteLine(CStr(PelsaNex.ModelAndAnalysis.CurrentModel.CountLoadedElements))
                For elementIndex = 1 To PelsaNex.ModelAndAnalysis.CurrentModel.NumELEMENTS
                    If PelsaNex.ModelAndAnalysis.CurrentModel.HasElementalLoad(elementIndex) Then
                        writer.WriteLine(elementIndex & ResourceStrings.Lookup(-418954756) & PelsaNex.ModelAndAnalysis.CurrentModel.ElementalLoad(elementIndex - 1).ToString)
                    End If
                Next

                writer.WriteLine()

                '--------------------------------------------------------------------------------------------------------------

                writer.WriteLine(ResourceStrings.Lookup(-418954626))

                ' The eight view values are written in the order LoadModel reads them and
                ' CaptureModelState stores them: factor, style, detail, centre X, centre Y, zoom,
                ' width, height.
                writer.WriteLine(CStr(AppState.Scale.Diagram.Factor))
                writer.WriteLine(CStr(AppState.Scale.Diagram.Style))
                writer.WriteLine(CStr(AppState.Scale.Diagram.Detail))
                writer.WriteLine(CStr(AppState.Scale.View.CenterX))
                writer.WriteLine(CStr(AppState.Scale.View.CenterY))
                writer.WriteLine(CStr(AppState.Scale.View.Zoom))
                writer.WriteLine(CStr(AppState.Scale.View.Width))
                writer.WriteLine(CStr(AppState.Scale.View.Height))

                ' The writer is closed before the snapshot is taken, so the snapshot and the
                ' current path change only once every line has been written without an exception.
                writer.Close()

                ' Taking the snapshot here makes HasModelChanged return False until the model or
                ' the view changes again.
                Call CaptureModelState()
                AppState.CurrentFilePath = fileName

                AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog,
                ResourceStrings.Lookup(-418953361) & IO.Path.GetFileName(AppState.CurrentFilePath) & ResourceStrings.Lookup(-418954650),
                                    AnalysisController.MessageKind.Information, 4)

                ' Returning inside the Using block still disposes the writer, which has already
                ' been closed.
                Return True

            End Using

        Catch ex As Exception

            ' On failure no snapshot is taken and CurrentFilePath keeps its old value, so the
            ' model still counts as changed relative to the last successful save or load.
            MsgBox(ResourceStrings.Lookup(-418954680) & ex.Message, MsgBoxStyle.Critical, AppState.ProgramTitle)

            AnalysisController.LogMessage(My.Forms.FrmMain.MessageLog, ResourceStrings.Lookup(-418954680) & ex.Message,
                                AnalysisController.MessageKind.Error, 4)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Stores the state that HasModelChanged compares against: a copy of CurrentModel and the eight
    ''' view settings from AppState.Scale, kept in the same slot order as the view block in the
    ''' file.
    ''' </summary>
    Public Sub CaptureModelState()

        ' SavedModel is produced through DeepCopy instead of by assigning CurrentModel's
        ' reference, so that HasModelChanged compares two separate structures.
        AppState.SavedModel = PelsaNex.ModelAndAnalysis.DeepCopy(Of PelsaNex.ModelAndAnalysis.ModelStructure)(PelsaNex.ModelAndAnalysis.CurrentModel)
        ' Slots 0 to 7 hold factor, style, detail, centre X, centre Y, zoom, width and height.
        ' HasModelChanged checks the same slots in the same order.
        AppState.SavedDiagramSettings(0) = AppState.Scale.Diagram.Factor
        AppState.SavedDiagramSettings(1) = AppState.Scale.Diagram.Style
        AppState.SavedDiagramSettings(2) = AppState.Scale.Diagram.Detail
        AppState.SavedDiagramSettings(3) = AppState.Scale.View.CenterX
        AppState.SavedDiagramSettings(4) = AppState.Scale.View.CenterY
        AppState.SavedDiagramSettings(5) = AppState.Scale.View.Zoom
        AppState.SavedDiagramSettings(6) = AppState.Scale.View.Width
        AppState.SavedDiagramSettings(7) = AppState.Scale.View.Height
    End Sub

    ''' <summary>
    ''' Returns True when the current model or view differs from the last snapshot. A model with no
    ''' content counts as unchanged even when no snapshot exists.
    ''' </summary>
    Public Function HasModelChanged() As Boolean

        ' A model with no nodes, elements, materials or sections and zero accelerations is treated
        ' as having nothing to save. Units, decimals and view settings are not part of this test.
        If PelsaNex.ModelAndAnalysis.CurrentModel.NodeCount = 0 AndAlso PelsaNex.ModelAndAnalysis.CurrentModel.NumELEMENTS = 0 AndAlso
           PelsaNex.ModelAndAnalysis.CurrentModel.NumMATERIALS = 0 AndAlso PelsaNex.ModelAndAnalysis.CurrentModel.NumSECTIONS = 0 AndAlso
           PelsaNex.ModelAndAnalysis.CurrentModel.AccelerationX.GivenValue = 0.0 AndAlso
           PelsaNex.ModelAndAnalysis.CurrentModel.AccelerationY.GivenValue = 0.0 Then

            Return False

        ElseIf AppState.SavedModel Is Nothing OrElse PelsaNex.ModelAndAnalysis.CurrentModel <> AppState.SavedModel Then

            ' This is reached when no snapshot has ever been taken, or when the <> operator
            ' defined for the model structure reports a difference.
            Return True

        ElseIf AppState.SavedDiagramSettings(0) <> AppState.Scale.Diagram.Factor Then

            ' Once the model itself matches, each view setting is compared in slot order, and the
            ' first difference returns True. A change only in zoom, for example, still counts as
            ' an unsaved change.
            Return True

        ElseIf AppState.SavedDiagramSettings(1) <> AppState.Scale.Diagram.Style Then

            Return True

        ElseIf AppState.SavedDiagramSettings(2) <> AppState.Scale.Diagram.Detail Then

            Return True

        ElseIf AppState.SavedDiagramSettings(3) <> AppState.Scale.View.CenterX Then

            Return True

        ElseIf AppState.SavedDiagramSettings(4) <> AppState.Scale.View.CenterY Then

            Return True

        ElseIf AppState.SavedDiagramSettings(5) <> AppState.Scale.View.Zoom Then

            Return True

        ElseIf AppState.SavedDiagramSettings(6) <> AppState.Scale.View.Width Then

            Return True

        ElseIf AppState.SavedDiagramSettings(7) <> AppState.Scale.View.Height Then

            Return True

        Else : Return False
        End If

    End Function

#End Region

#Region "  VERSION CHECK  "

    ''' <summary>
    ''' Compares two four-part versions field by field: major, then minor, then build, then
    ''' revision. The first unequal field decides the result, and equal versions are not newer.
    ''' </summary>
    Public Function IsNewerVersion(ByVal candidate As Version, ByVal current As Version) As Boolean

        ' Both versions are turned back into text and split into parts. Each part is compared as a
        ' number through Val, not as text.
        Dim currentParts() As String = AppUtilities.SplitVersion(current.ToString)
        Dim candidateParts() As String = AppUtilities.SplitVersion(candidate.ToString)

        Dim isNewer As Boolean = False

        If Val(candidateParts(0)) > Val(currentParts(0)) Then

            isNewer = True

        ElseIf Val(candidateParts(0)) < Val(currentParts(0)) Then

            isNewer = False

        ElseIf Val(candidateParts(1)) > Val(currentParts(1)) Then

            isNewer = True

        ElseIf Val(candidateParts(1)) < Val(currentParts(1)) Then

            isNewer = False

        ElseIf Val(candidateParts(2)) > Val(currentParts(2)) Then

            isNewer = True

        ElseIf Val(candidateParts(2)) < Val(currentParts(2)) Then

            isNewer = False

        ElseIf Val(candidateParts(3)) > Val(currentParts(3)) Then

            isNewer = True

        ElseIf Val(candidateParts(3)) < Val(currentParts(3)) Then

            isNewer = False

        Else : isNewer = False

        End If

        ' The False branches only stop the comparison at the first unequal field; the flag starts
        ' as False and becomes True only when the candidate is higher.
        Return isNewer

    End Function

    ''' <summary>
    ''' Downloads a text file of product information and returns it split into lines. It returns
    ''' Nothing when the request, the download or the decoding fails, so callers must check for
    ''' Nothing before using the array.
    ''' </summary>
    Public Function FetchProductInfoLines() As String()

        ' The address is a root setting and a path setting joined together, each decoded with the
        ' same key text before use.
        Dim url As String = AppUtilities.DecodeSetting(AppSettings.Current2.App_CompanyRootURL, ResourceStrings.Lookup(-418954714)) &
                            AppUtilities.DecodeSetting(AppSettings.Current2.App_ProductInformationURL, ResourceStrings.Lookup(-418954714))

        Dim content As String = String.Empty
        Try
            ' GetResponse throws for failed requests and for non-success HTTP status codes, and
            ' that throw leads to the Catch below.
            Dim response As Net.HttpWebResponse =
                CType(CType(Net.WebRequest.Create(url), Net.HttpWebRequest).GetResponse(), Net.HttpWebResponse)
            Dim reader As New IO.StreamReader(response.GetResponseStream())
            Using reader
                content = reader.ReadToEnd()
            End Using
            ' The body is split on a separator text, so every entry of the array is one piece of
            ' the downloaded text in its original order.
            Return Split(content, ResourceStrings.Lookup(-418954735))
        Catch
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Turns version text into a Version of four numbers. The text must produce at least four parts
    ''' from SplitVersion; text parts go to the Integer constructor arguments through implicit
    ''' conversion, so a non-numeric part throws here, and no exception is caught in this method.
    ''' </summary>
    Public Function ParseVersion(ByVal versionText As String) As Version

        Dim parts() As String = AppUtilities.SplitVersion(versionText)

        ' The Version constructor throws ArgumentOutOfRangeException for a negative part.
        Return New Version(parts(0), parts(1), parts(2), parts(3))

    End Function

    ''' <summary>
    ''' Downloads the latest published version text and parses it into a Version. It returns Nothing
    ''' on any failure, including network errors, fewer than four parts, or non-numeric parts.
    ''' </summary>
    Public Function FetchLatestVersion() As Version

        ' This four-entry array is replaced by SplitVersion's result before it is used.
        Dim parts() As String = New String(3) {}

        ' Only the product information setting is decoded here, without the root setting that
        ' FetchProductInfoLines puts in front of it.
        Dim url As String = AppUtilities.DecodeSetting(AppSettings.Current2.App_ProductInformationURL, ResourceStrings.Lookup(-418954714))

        Dim content As String = String.Empty
        Try
            Dim response As Net.HttpWebResponse =
                CType(CType(Net.WebRequest.Create(url), Net.HttpWebRequest).GetResponse(), Net.HttpWebResponse)
            Dim reader As New IO.StreamReader(response.GetResponseStream())
            Using reader
                content = reader.ReadToEnd()
            End Using
            ' Line feeds are turned into '$' so that a body spread over several lines reaches
            ' SplitVersion as one line.
            content = content.Replace(ControlChars.Lf, "$"c)
            parts = AppUtilities.SplitVersion(content)

            ' Only the first four parts are used; anything after them in the body is ignored.
            Return New Version(parts(0), parts(1), parts(2), parts(3))
        Catch
            ' Nothing tells the caller that no version could be found, whatever the reason.
            Return Nothing
        End Try

    End Function

#End Region

End Module
