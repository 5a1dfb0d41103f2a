' Copies or moves the elements selected in the element grid by an offset typed into two text
' boxes, and adds or removes grid rows from the selection by material and section. Translate mode
' rewires each selected element to nodes at the shifted positions. Linear-array mode appends
' shifted copies of the selection, one set per step. Both modes reuse any node already at the
' exact target point and create nodes only where none exists. After any change the grid is
' rebuilt, the selection is restored, and the drawing, results and navigation buttons are
' refreshed in a fixed order.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Drawing.Printing
Imports PelsaNex.MathGeometry
Imports PelsaNex.ModelAndAnalysis

Partial Public Class FrmElements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copy ELEMENTS
    ''' </summary>
    Private Sub CopySelectedElements(sender As Object, e As EventArgs) Handles BtnAddMaterial.Click
        ' Handles both copy modes. The offset is read once, and the radio buttons decide whether
        ' elements are moved (Rb0) or copied into an array (RdbLinear). The closing refresh runs
        ' even if neither mode is checked.
        Dim Elem() As Object
        Dim NElem, i, iElem, DegofFreedom As Integer
        Dim NodeI, NodeJ, NodeINew, NodeJNew, WhichNodeI, WhichNodeJ As Long
        Dim DX, DY As Double
        Dim temp, temp2 As Long
        Dim i_NodeINew, i_NodeJNew As Long
        Dim newNodeId As MathGeometry.TwoDPoint

        ' Elem holds 1-based element numbers as boxed objects. They are converted with CInt before
        ' use, and 1 is subtracted when indexing model arrays or grid rows.
        Elem = CType(GetSelectedIndices(), Object())
        If GetSelectedIndices() Is Nothing Then
            AnalysisController.ShowMessage(LblVariousElement, ResourceStrings.Lookup(-418941375), AnalysisController.MessageKind.Information, 4.0F)
            Return
        End If
        ' From here on NElem is the selection size, and every loop over the selection runs 1 To
        ' NElem.
        NElem = Elem.Length
        ' Val reads the leading number of the text and gives 0 for empty or non-numeric input.
        ' Text such as "abc" therefore counts as a zero offset.
        DX = Val(TxtRotation.Text)
        DY = Val(TxtCommentElement.Text)
        ' The method stops only when both offsets are zero, because a zero move or copy would
        ' change nothing. A purely horizontal or purely vertical offset is accepted.
        If DX = 0.0 Then
            If DY = 0.0 Then
                AnalysisController.ShowMessage(LblVariousElement, ResourceStrings.Lookup(-418941431), AnalysisController.MessageKind.Information, 4.0F)
                Return
            End If
        End If
        ' Translate mode moves the existing elements by rewiring their end nodes. An old node that
        ' no element uses any more hands its loads, springs and constraints to the new node and is
        ' deleted.
        If Rb0.Checked Then
            Dim NElemList() As Long
            For i = 1 To NElem
                iElem = CInt(Elem(i - 1))

                ' NodeI and NodeJ are 1-based node numbers, so every Node, NodalLoad, Spring and
                ' Constraint lookup subtracts 1.
                NodeI = CurrentModel.Element(iElem - 1).NodeI
                NodeJ = CurrentModel.Element(iElem - 1).NodeJ

                ' Checking if nodes already exist at the new positions
                newNodeId.X = CurrentModel.Node(NodeI - 1).X.GivenValue + DX
                newNodeId.Y = CurrentModel.Node(NodeI - 1).Y.GivenValue + DY
                ' FindNodeAt returns 0 when no node is found, otherwise a 1-based node number. A
                ' tolerance of 0.0 means only an exact coordinate match is reused.
                WhichNodeI = CurrentModel.FindNodeAt(newNodeId, 0.0)

                newNodeId.X = CurrentModel.Node(NodeJ - 1).X.GivenValue + DX
                newNodeId.Y = CurrentModel.Node(NodeJ - 1).Y.GivenValue + DY
                WhichNodeJ = CurrentModel.FindNodeAt(newNodeId, 0.0)

                ' The four branches cover every found/not-found combination of the two ends. Each
                ' branch sets NodeINew and NodeJNew, which the load transfer below relies on.
                If WhichNodeI = 0 AndAlso WhichNodeJ = 0 Then

                    CurrentModel.AddNode(CurrentModel.Node(NodeI - 1).X.GivenValue + DX,
                                         CurrentModel.Node(NodeI - 1).Y.GivenValue + DY)
                    CurrentModel.AddNode(CurrentModel.Node(NodeJ - 1).X.GivenValue + DX,
                                         CurrentModel.Node(NodeJ - 1).Y.GivenValue + DY)

                    ' The code takes the two nodes just added to be the last two numbers. With 10
                    ' nodes before the calls, the element is rewired to nodes 11 and 12.
                    i_NodeINew = CurrentModel.NodeCount() - 1
                    i_NodeJNew = CurrentModel.NodeCount()
                    CurrentModel.Element(iElem - 1).NodeI = i_NodeINew
                    CurrentModel.Element(iElem - 1).NodeJ = i_NodeJNew
                    NodeINew = i_NodeINew
                    NodeJNew = i_NodeJNew
                ElseIf WhichNodeI <> 0 AndAlso WhichNodeJ <> 0 Then
                    CurrentModel.Element(iElem - 1).NodeI = WhichNodeI
                    CurrentModel.Element(iElem - 1).NodeJ = WhichNodeJ

                    NodeINew = WhichNodeI
                    NodeJNew = WhichNodeJ

                ElseIf WhichNodeI <> 0 AndAlso WhichNodeJ = 0 Then
                    CurrentModel.AddNode(CurrentModel.Node(NodeJ - 1).X.GivenValue + DX, CurrentModel.Node(NodeJ - 1).Y.GivenValue + DY)
                    i_NodeJNew = CurrentModel.NodeCount()
                    CurrentModel.Element(iElem - 1).NodeI = WhichNodeI
                    CurrentModel.Element(iElem - 1).NodeJ = i_NodeJNew

                    NodeINew = WhichNodeI
                    NodeJNew = i_NodeJNew

                ElseIf WhichNodeI = 0 AndAlso WhichNodeJ <> 0 Then
                    CurrentModel.AddNode(CurrentModel.Node(NodeI - 1).X.GivenValue + DX, CurrentModel.Node(NodeI - 1).Y.GivenValue + DY)
                    i_NodeINew = CurrentModel.NodeCount()
                    CurrentModel.Element(iElem - 1).NodeI = i_NodeINew
                    CurrentModel.Element(iElem - 1).NodeJ = WhichNodeJ

                    NodeINew = i_NodeINew
                    NodeJNew = WhichNodeJ
                End If

                ' IsNodeConnected is checked after the rewiring, so an old node counts as free
                ' only if no element refers to it any more. A free node's loads and spring
                ' stiffnesses are added onto its replacement. If both old nodes are still used by
                ' other elements, nothing is transferred and they keep their data.
                If CurrentModel.IsNodeConnected(NodeI) = False AndAlso CurrentModel.IsNodeConnected(NodeJ) = False Then
                    ' The values are summed rather than overwritten, so a node that already sits
                    ' at the target keeps its own load. Example: FX 5 there plus FX 3 from the old
                    ' node gives 8.
                    CurrentModel.NodalLoad(NodeINew - 1).FX.GivenValue = CurrentModel.NodalLoad(NodeINew - 1).FX.GivenValue + CurrentModel.NodalLoad(NodeI - 1).FX.GivenValue        ' CopyLoad
                    CurrentModel.NodalLoad(NodeINew - 1).FY.GivenValue = CurrentModel.NodalLoad(NodeINew - 1).FY.GivenValue + CurrentModel.NodalLoad(NodeI - 1).FY.GivenValue
                    CurrentModel.NodalLoad(NodeINew - 1).MZ.GivenValue = CurrentModel.NodalLoad(NodeINew - 1).MZ.GivenValue + CurrentModel.NodalLoad(NodeI - 1).MZ.GivenValue

                    CurrentModel.NodalLoad(NodeJNew - 1).FX.GivenValue = CurrentModel.NodalLoad(NodeJNew - 1).FX.GivenValue + CurrentModel.NodalLoad(NodeJ - 1).FX.GivenValue
                    CurrentModel.NodalLoad(NodeJNew - 1).FY.GivenValue = CurrentModel.NodalLoad(NodeJNew - 1).FY.GivenValue + CurrentModel.NodalLoad(NodeJ - 1).FY.GivenValue
                    CurrentModel.NodalLoad(NodeJNew - 1).MZ.GivenValue = CurrentModel.NodalLoad(NodeJNew - 1).MZ.GivenValue + CurrentModel.NodalLoad(NodeJ - 1).MZ.GivenValue

                    CurrentModel.Spring(NodeINew - 1).KXStif.GivenValue = CurrentModel.Spring(NodeINew - 1).KXStif.GivenValue + CurrentModel.Spring(NodeI - 1).KXStif.GivenValue    ' CopySpring
                    CurrentModel.Spring(NodeINew - 1).KYStif.GivenValue = CurrentModel.Spring(NodeINew - 1).KYStif.GivenValue + CurrentModel.Spring(NodeI - 1).KYStif.GivenValue
                    CurrentModel.Spring(NodeINew - 1).KZStif.GivenValue = CurrentModel.Spring(NodeINew - 1).KZStif.GivenValue + CurrentModel.Spring(NodeI - 1).KZStif.GivenValue

                    CurrentModel.Spring(NodeJNew - 1).KXStif.GivenValue = CurrentModel.Spring(NodeJNew - 1).KXStif.GivenValue + CurrentModel.Spring(NodeJ - 1).KXStif.GivenValue
                    CurrentModel.Spring(NodeJNew - 1).KYStif.GivenValue = CurrentModel.Spring(NodeJNew - 1).KYStif.GivenValue + CurrentModel.Spring(NodeJ - 1).KYStif.GivenValue
                    CurrentModel.Spring(NodeJNew - 1).KZStif.GivenValue = CurrentModel.Spring(NodeJNew - 1).KZStif.GivenValue + CurrentModel.Spring(NodeJ - 1).KZStif.GivenValue

                    ' Constraints are merged with Or, so a direction fixed at either node stays
                    ' fixed at the surviving node.
                    CurrentModel.Constraint(NodeINew - 1).DXCon = CurrentModel.Constraint(NodeINew - 1).DXCon Or CurrentModel.Constraint(NodeI - 1).DXCon
                    CurrentModel.Constraint(NodeINew - 1).DYCon = CurrentModel.Constraint(NodeINew - 1).DYCon Or CurrentModel.Constraint(NodeI - 1).DYCon
                    CurrentModel.Constraint(NodeINew - 1).RZCon = CurrentModel.Constraint(NodeINew - 1).RZCon Or CurrentModel.Constraint(NodeI - 1).RZCon

                    CurrentModel.Constraint(NodeJNew - 1).DXCon = CurrentModel.Constraint(NodeJNew - 1).DXCon Or CurrentModel.Constraint(NodeJ - 1).DXCon
                    CurrentModel.Constraint(NodeJNew - 1).DYCon = CurrentModel.Constraint(NodeJNew - 1).DYCon Or CurrentModel.Constraint(NodeJ - 1).DYCon
                    CurrentModel.Constraint(NodeJNew - 1).RZCon = CurrentModel.Constraint(NodeJNew - 1).RZCon Or CurrentModel.Constraint(NodeJ - 1).RZCon

                    ' Both ends go to DeleteNodes together in this case. The mixed cases pass a
                    ' single node to DeleteNode, without asking the user.
                    ReDim NElemList(1)
                    NElemList(0) = NodeI
                    NElemList(1) = NodeJ
                    ModelAndAnalysis.CurrentModel.DeleteNodes(NElemList)

                ElseIf CurrentModel.IsNodeConnected(NodeI) = False AndAlso CurrentModel.IsNodeConnected(NodeJ) = True Then
                    CurrentModel.NodalLoad(NodeINew - 1).FX.GivenValue = CurrentModel.NodalLoad(NodeINew - 1).FX.GivenValue + CurrentModel.NodalLoad(NodeI - 1).FX.GivenValue        ' CopyLoad
                    CurrentModel.NodalLoad(NodeINew - 1).FY.GivenValue = CurrentModel.NodalLoad(NodeINew - 1).FY.GivenValue + CurrentModel.NodalLoad(NodeI - 1).FY.GivenValue
                    CurrentModel.NodalLoad(NodeINew - 1).MZ.GivenValue = CurrentModel.NodalLoad(NodeINew - 1).MZ.GivenValue + CurrentModel.NodalLoad(NodeI - 1).MZ.GivenValue

                    CurrentModel.Spring(NodeINew - 1).KXStif.GivenValue = CurrentModel.Spring(NodeINew - 1).KXStif.GivenValue + CurrentModel.Spring(NodeI - 1).KXStif.GivenValue    ' CopySpring
                    CurrentModel.Spring(NodeINew - 1).KYStif.GivenValue = CurrentModel.Spring(NodeINew - 1).KYStif.GivenValue + CurrentModel.Spring(NodeI - 1).KYStif.GivenValue
                    CurrentModel.Spring(NodeINew - 1).KZStif.GivenValue = CurrentModel.Spring(NodeINew - 1).KZStif.GivenValue + CurrentModel.Spring(NodeI - 1).KZStif.GivenValue

                    CurrentModel.Constraint(NodeINew - 1).DXCon = CurrentModel.Constraint(NodeINew - 1).DXCon Or CurrentModel.Constraint(NodeI - 1).DXCon
                    CurrentModel.Constraint(NodeINew - 1).DYCon = CurrentModel.Constraint(NodeINew - 1).DYCon Or CurrentModel.Constraint(NodeI - 1).DYCon
                    CurrentModel.Constraint(NodeINew - 1).RZCon = CurrentModel.Constraint(NodeINew - 1).RZCon Or CurrentModel.Constraint(NodeI - 1).RZCon

                    ModelAndAnalysis.CurrentModel.DeleteNode(NodeI, False)

                ElseIf CurrentModel.IsNodeConnected(NodeI) = True AndAlso CurrentModel.IsNodeConnected(NodeJ) = False Then
                    CurrentModel.NodalLoad(NodeJNew - 1).FX.GivenValue = CurrentModel.NodalLoad(NodeJNew - 1).FX.GivenValue + CurrentModel.NodalLoad(NodeJ - 1).FX.GivenValue
                    CurrentModel.NodalLoad(NodeJNew - 1).FY.GivenValue = CurrentModel.NodalLoad(NodeJNew - 1).FY.GivenValue + CurrentModel.NodalLoad(NodeJ - 1).FY.GivenValue
                    CurrentModel.NodalLoad(NodeJNew - 1).MZ.GivenValue = CurrentModel.NodalLoad(NodeJNew - 1).MZ.GivenValue + CurrentModel.NodalLoad(NodeJ - 1).MZ.GivenValue

                    CurrentModel.Spring(NodeJNew - 1).KXStif.GivenValue = CurrentModel.Spring(NodeJNew - 1).KXStif.GivenValue + CurrentModel.Spring(NodeJ - 1).KXStif.GivenValue
                    CurrentModel.Spring(NodeJNew - 1).KYStif.GivenValue = CurrentModel.Spring(NodeJNew - 1).KYStif.GivenValue + CurrentModel.Spring(NodeJ - 1).KYStif.GivenValue
                    CurrentModel.Spring(NodeJNew - 1).KZStif.GivenValue = CurrentModel.Spring(NodeJNew - 1).KZStif.GivenValue + CurrentModel.Spring(NodeJ - 1).KZStif.GivenValue

                    CurrentModel.Constraint(NodeJNew - 1).DXCon = CurrentModel.Constraint(NodeJNew - 1).DXCon Or CurrentModel.Constraint(NodeJ - 1).DXCon
                    CurrentModel.Constraint(NodeJNew - 1).DYCon = CurrentModel.Constraint(NodeJNew - 1).DYCon Or CurrentModel.Constraint(NodeJ - 1).DYCon
                    CurrentModel.Constraint(NodeJNew - 1).RZCon = CurrentModel.Constraint(NodeJNew - 1).RZCon Or CurrentModel.Constraint(NodeJ - 1).RZCon

                    ' Only the free J node is removed, together with the data just transferred
                    ' from it.
                    ModelAndAnalysis.CurrentModel.DeleteNode(NodeJ, False)
                End If
            Next i
            ' PopulateGrid rebuilds the rows, so the selection is set again afterwards from the
            ' saved element numbers.
            Call PopulateGrid()
            ' The current cell goes to the row of the last selected element. Rows are 0-based, so
            ' element 7 is row 6.
            GridElements.CurrentCell = GridElements.Rows(Elem(NElem - 1) - 1).Cells(0)
            For DegofFreedom = 1 To Elem.Length
                GridElements.Rows(Elem(DegofFreedom - 1) - 1).Selected = True
            Next DegofFreedom
        End If

        ' Array mode leaves the source elements in place and appends nArray shifted copies of each
        ' one.
        If RdbLinear.Checked Then
            ' The copy count comes from the numeric control. A value of 0 or less skips the loop,
            ' and the grid is still repopulated.
            Dim nArray As Integer = Convert.ToInt32(BtnDeleteLimitsI.Value)
            Dim DXi, DYj As Double
            DXi = DX
            DYj = DY
            ' Each step multiplies the base offset and copies from the unchanged source elements.
            ' With DX=2, DY=0 and three copies, the copies sit at offsets 2, 4 and 6.
            For k As Integer = 1 To nArray
                DX = DXi * k
                DY = DYj * k
                For i = 1 To NElem
                    iElem = CInt(Elem(i - 1))

                    temp = CurrentModel.Element(iElem - 1).NodeI
                    temp2 = CurrentModel.Element(iElem - 1).NodeJ
                    Dim Material As Long = CurrentModel.Element(iElem - 1).Material
                    Dim Section As Long = CurrentModel.Element(iElem - 1).Section
                    ' The hinge flags are stored as whole numbers here and passed to AddElement as
                    ' booleans: any nonzero value means hinged.
                    Dim hinge1 As Long = CInt(CurrentModel.Element(iElem - 1).HingeI)
                    Dim hinge2 As Long = CInt(CurrentModel.Element(iElem - 1).HingeJ)

                    Dim i_NodeINew1 As Long, i_NodeJNew1 As Long, i_NodeINew2 As Long, i_NodeJNew2 As Long

                    Dim newNodeId1 As New MathGeometry.TwoDPoint With {
                        .X = CurrentModel.Node(temp - 1).X.GivenValue + DX,
                        .Y = CurrentModel.Node(temp - 1).Y.GivenValue + DY
                    }
                    Dim newNodeId2 As New MathGeometry.TwoDPoint With {
                        .X = CurrentModel.Node(temp2 - 1).X.GivenValue + DX,
                        .Y = CurrentModel.Node(temp2 - 1).Y.GivenValue + DY
                    }
                    ' As in translate mode, only an exact coordinate match (tolerance 0.0) lets a
                    ' copy share an existing node.
                    Dim WhichNoti As Long = CurrentModel.FindNodeAt(newNodeId1, 0.0)
                    ' Visual Basic names are case-insensitive, so WhichNodej is the WhichNodeJ
                    ' variable declared at the top.
                    WhichNodej = CurrentModel.FindNodeAt(newNodeId2, 0.0)

                    If WhichNoti = 0 AndAlso WhichNodej = 0 Then
                        ' Add NewNode & element
                        CurrentModel.AddNode(CurrentModel.Node(temp - 1).X.GivenValue + DX,
                                             CurrentModel.Node(temp - 1).Y.GivenValue + DY)
                        CurrentModel.AddNode(CurrentModel.Node(temp2 - 1).X.GivenValue + DX,
                                             CurrentModel.Node(temp2 - 1).Y.GivenValue + DY)
                        ' As in translate mode, the two new nodes are taken to be the last two
                        ' numbers.
                        i_NodeINew1 = CurrentModel.NodeCount() - 1
                        i_NodeJNew1 = CurrentModel.NodeCount()
                        CurrentModel.AddElement(Material, Section, i_NodeINew1, i_NodeJNew1,
                                                hinge1 <> 0, hinge2 <> 0)
                        ' A node is deleted only when at least one source end is not connected.
                        ' Which form is used depends on which ends those are.
                        If CurrentModel.IsNodeConnected(temp) = False OrElse CurrentModel.IsNodeConnected(temp2) = False Then
                            ' Which node numbers are deleted depends on which source ends
                            ' IsNodeConnected reports as free. A single free end goes to
                            ' DeleteNode and two free ends go together to DeleteNodes.
                            If CurrentModel.IsNodeConnected(temp) = True AndAlso CurrentModel.IsNodeConnected(temp2) = False Then
                                CurrentModel.DeleteNode(temp2, False)
                            ElseIf CurrentModel.IsNodeConnected(temp) = False AndAlso CurrentModel.IsNodeConnected(temp2) = True Then
                                CurrentModel.DeleteNode(temp, False)
                            ElseIf CurrentModel.IsNodeConnected(temp) = False AndAlso CurrentModel.IsNodeConnected(temp2) = False Then
                                Dim NElemList(1) As Long
                                NElemList(0) = temp
                                NElemList(1) = temp2
                                CurrentModel.DeleteNodes(NElemList)
                            End If
                        End If

                    ElseIf WhichNoti <> 0 AndAlso WhichNodej <> 0 Then
                        ' No Nodes Added
                        CurrentModel.AddElement(Material, Section, WhichNoti, WhichNodej,
                                                hinge1 <> 0, hinge2 <> 0)
                    ElseIf WhichNoti <> 0 AndAlso WhichNodej = 0 Then
                        'Adds One Node
                        CurrentModel.AddNode(CurrentModel.Node(temp2 - 1).X.GivenValue + DX,
                                             CurrentModel.Node(temp2 - 1).Y.GivenValue + DY)
                        i_NodeJNew2 = CurrentModel.NodeCount()
                        CurrentModel.AddElement(Material, Section, WhichNoti, i_NodeJNew2,
                                                hinge1 <> 0, hinge2 <> 0)
                    ElseIf WhichNoti = 0 AndAlso WhichNodej <> 0 Then
                        ' Adds One Node
                        CurrentModel.AddNode(CurrentModel.Node(temp - 1).X.GivenValue + DX,
                                             CurrentModel.Node(temp - 1).Y.GivenValue + DY)
                        i_NodeINew2 = CurrentModel.NodeCount()
                        CurrentModel.AddElement(Material, Section, i_NodeINew2, WhichNodej,
                                                hinge1 <> 0, hinge2 <> 0)
                    End If

                    ' When the box is checked, the four end load components fXi, fXj, fYi and fYj
                    ' are copied from the source element. They go to index NumELEMENTS - 1, the
                    ' element just added by AddElement, and no other load fields are copied.
                    If TxtJi.Checked = True Then
                        CurrentModel.ElementalLoad(CurrentModel.NumELEMENTS - 1).fXi.GivenValue = CurrentModel.ElementalLoad(iElem - 1).fXi.GivenValue
                        CurrentModel.ElementalLoad(CurrentModel.NumELEMENTS - 1).fXj.GivenValue = CurrentModel.ElementalLoad(iElem - 1).fXj.GivenValue
                        CurrentModel.ElementalLoad(CurrentModel.NumELEMENTS - 1).fYi.GivenValue = CurrentModel.ElementalLoad(iElem - 1).fYi.GivenValue
                        CurrentModel.ElementalLoad(CurrentModel.NumELEMENTS - 1).fYj.GivenValue = CurrentModel.ElementalLoad(iElem - 1).fYj.GivenValue
                    End If
                Next i
            Next k
            ' The grid is rebuilt once, after all copies have been added, and not once per copy.
            Call PopulateGrid()

            ' The current cell moves to the last grid row, which holds the final copy.
            GridElements.CurrentCell = GridElements.Rows(CurrentModel.NumELEMENTS - 1).Cells(0)
            ' The original selection is reselected first, so the sources stay highlighted together
            ' with their copies.
            For i = 1 To NElem
                Dim row1 As Object = Elem(i - 1)
                GridElements.Rows(row1 - 1).Selected = True
            Next i

            ' x is the number of elements added. With 2 selected elements and 3 copies, x = 6.
            Dim x As Long = NElem * BtnDeleteLimitsI.Value
            For i = 1 To x
                ' The last x rows are selected. With 20 elements and x = 6, rows 15 to 20
                ' (1-based) are selected.
                Dim row1 As Long = CurrentModel.NumELEMENTS - x + i
                GridElements.Rows(row1 - 1).Selected = True
            Next i
        End If

        ' The whole model is rendered at the current scale and result kind before the selection is
        ' drawn. Results are refreshed and the model action is captured only after both drawing
        ' steps.
        ViewRenderer.RenderToPictureBox(My.Forms.FrmMain.PbxDrawing, AppState.Scale, AppState.ResultKind)
        Call DrawSelectedElements()
        AnalysisController.RefreshResults()
        AnalysisController.CaptureModelAction()
        Call UpdateNavigationButtons()
    End Sub

    ''' <summary>
    ''' Clears the grid selection of elements that match the chosen material, the chosen section, or
    ''' both. Other rows keep their selection state.
    ''' </summary>
    Private Sub DeselectMatchingElements(sender As Object, e As EventArgs) Handles BtnDeleteProfile.Click
        Dim MaterialID As Integer = CmbProfiles.SelectedIndex
        Dim SectionID As Integer = CmbLimitsJ.SelectedIndex
        ' With neither check box ticked nothing changes, and the drawing is not redrawn.
        If ChkMZ_JI.Checked OrElse ChkDY_I.Checked Then
            If ChkMZ_JI.Checked AndAlso Not ChkDY_I.Checked Then
                For iElem As Integer = 0 To CurrentModel.NumELEMENTS - 1
                    ' The combo indices are 0-based and material numbers are 1-based, so index 0
                    ' matches material 1. An empty combo gives SelectedIndex -1, which matches
                    ' only material number 0.
                    If CurrentModel.Element(iElem).Material = (MaterialID + 1) Then
                        GridElements.Rows(iElem).Selected = False
                    End If
                Next iElem
            End If
            If Not ChkMZ_JI.Checked AndAlso ChkDY_I.Checked Then
                For iElem As Integer = 0 To CurrentModel.NumELEMENTS - 1
                    If CurrentModel.Element(iElem).Section = (SectionID + 1) Then
                        GridElements.Rows(iElem).Selected = False
                    End If
                Next iElem
            End If
            If ChkMZ_JI.Checked AndAlso ChkDY_I.Checked Then
                For iElem As Integer = 0 To CurrentModel.NumELEMENTS - 1
                    ' With both boxes ticked, only elements that match both the material and the
                    ' section are changed.
                    If CurrentModel.Element(iElem).Material = (MaterialID + 1) _
                        AndAlso CurrentModel.Element(iElem).Section = (SectionID + 1) Then
                        GridElements.Rows(iElem).Selected = False
                    End If
                Next iElem
            End If
            ' The drawing is refreshed only after the grid selection has been updated, so the
            ' highlight matches the new rows.
            Call DrawSelectedElements()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of DeselectMatchingElements: it adds matching rows to the existing selection and
    ''' never clears rows that don't match.
    ''' </summary>
    Private Sub SelectMatchingElements(sender As Object, e As EventArgs) Handles BtnAddProfile.Click
        Dim MaterialID As Integer = CmbProfiles.SelectedIndex
        Dim SectionID As Integer = CmbLimitsJ.SelectedIndex
        ' The three If blocks exclude one another, so at most one filter loop runs for a given
        ' pair of check boxes.
        If ChkMZ_JI.Checked OrElse ChkDY_I.Checked Then
            If ChkMZ_JI.Checked AndAlso Not ChkDY_I.Checked Then
                For iElem As Integer = 0 To CurrentModel.NumELEMENTS - 1
                    ' The same 0-based index plus 1 comparison as in the deselect handler is used
                    ' for material numbers.
                    If CurrentModel.Element(iElem).Material = (MaterialID + 1) Then
                        GridElements.Rows(iElem).Selected = True
                    End If
                Next iElem
            End If
            If Not ChkMZ_JI.Checked AndAlso ChkDY_I.Checked Then
                For iElem As Integer = 0 To CurrentModel.NumELEMENTS - 1
                    If CurrentModel.Element(iElem).Section = (SectionID + 1) Then
                        GridElements.Rows(iElem).Selected = True
                    End If
                Next iElem
            End If
            If ChkMZ_JI.Checked AndAlso ChkDY_I.Checked Then
                For iElem As Integer = 0 To CurrentModel.NumELEMENTS - 1
                    If CurrentModel.Element(iElem).Material = (MaterialID + 1) _
                        AndAlso CurrentModel.Element(iElem).Section = (SectionID + 1) Then
                        GridElements.Rows(iElem).Selected = True
                    End If
                Next iElem
            End If
            Call DrawSelectedElements()
        End If
    End Sub

    ''' <summary>
    ''' Drops the whole grid selection and runs the same redraw, result refresh and button update as
    ''' after a copy. No model action is captured, because the model is unchanged.
    ''' </summary>
    Private Sub ResetSelection(sender As Object, e As EventArgs) Handles BtnAddLimitsJ.Click
        GridElements.ClearSelection()
        Call DrawSelectedElements()
        AnalysisController.RefreshResults()
        Call UpdateNavigationButtons()
    End Sub

End Class
