' Gives controls a TabIndex in the order they appear on screen. It sorts them using this class as
' the comparer, either row by row (LeftRight) or column by column (TopDown). The controls are
' gathered into one flat list, sorted by Location, and numbered 0, 1, 2 in the sorted order.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures

Public Class TabOrderSorter
    Implements IComparer(Of Control)


#Region "Private Members"
    ''' <summary>
    ''' Defaults to row-by-row ordering.
    ''' </summary>
    Dim _ComparisonMethod As ComparisonType = ComparisonType.LeftRight

#End Region

#Region "Public Members"
    Public Enum ComparisonType
        LeftRight = 1
        TopDown = 2
    End Enum

#End Region

#Region "Class Property Access Methods"
    Public Property ComparisonMethod() As ComparisonType
        Get
            Return _ComparisonMethod
        End Get
        Set(ByVal value As ComparisonType)
            _ComparisonMethod = value
        End Set
    End Property
#End Region

#Region "Sort Routine"
    ''' <summary>
    ''' The comparer instance is given this instance's ComparisonMethod, so set that property before
    ''' calling.
    ''' </summary>
    Public Sub SetTabOrder(ByRef fForm As Form)
        Dim allControls As ArrayList = getAllControlsOnForm(fForm)
        Dim MyList As List(Of Control) = New List(Of Control)

        Dim comparer As TabOrderSorter = New TabOrderSorter    'intantiate instance of self
        Dim TBIndex As Integer = 0
        comparer.ComparisonMethod = _ComparisonMethod

        For n = 0 To allControls.Count - 1
            MyList.Add(DirectCast(allControls(n), Control))
        Next

        If MyList.Count > 0 Then
            MyList.Sort(comparer)
            For n = 0 To MyList.Count - 1
                MyList.Item(n).TabIndex = TBIndex
                TBIndex = TBIndex + 1
            Next
        End If


    End Sub

    ''' <summary>
    ''' Numbers every control nested at any depth inside IControl; passing True starts a fresh list.
    ''' </summary>
    Public Sub SetTabOrder(ByRef IControl As Control)
        Dim allControls As ArrayList = getAllControlsOnContainer(IControl, True)
        Dim MyList As List(Of Control) = New List(Of Control)

        Dim comparer As TabOrderSorter = New TabOrderSorter    'intantiate instance of self
        Dim TBIndex As Integer = 0
        comparer.ComparisonMethod = _ComparisonMethod

        For n = 0 To allControls.Count - 1
            MyList.Add(DirectCast(allControls(n), Control))
        Next

        If MyList.Count > 0 Then
            MyList.Sort(comparer)
            For n = 0 To MyList.Count - 1
                MyList.Item(n).TabIndex = TBIndex
                TBIndex = TBIndex + 1
            Next
        End If


    End Sub

    Private Function getAllControlsOnContainer(ByVal container As Control, reset As Boolean) As ArrayList
        ' Static, so the list survives between calls. The top call resets it, and recursive calls
        ' pass False to add to the same list, which puts each parent before its children, depth
        ' first.
        Static controlList As ArrayList = New ArrayList()
        If (reset) Then
            controlList = New ArrayList()
        End If
        For Each c As Control In container.Controls
            If c.Controls.Count = 0 Then
                'if control does not have any children 
                controlList.Add(c)
            Else
                controlList.Add(c)
                getAllControlsOnContainer(c, False)
            End If
        Next
        Return controlList
    End Function

    ''' <summary>
    ''' Location is relative to each control's parent, so controls in different containers are
    ''' compared by their own local coordinates. In LeftRight, x at (10,50) and y at (200,20) give
    ''' 1, and y comes first because its Y is smaller; in TopDown the same pair gives -1 because x
    ''' has the smaller X.
    ''' </summary>
    Public Function Compare(x As Control, y As Control) As Integer Implements IComparer(Of Control).Compare
        Select Case _ComparisonMethod
            Case ComparisonType.LeftRight
                If x.Location.Y > y.Location.Y Then
                    Return 1
                ElseIf x.Location.Y < y.Location.Y Then
                    Return -1
                Else
                    If x.Location.X > y.Location.X Then
                        Return 1
                    ElseIf x.Location.X < y.Location.X Then
                        Return -1
                    Else
                        ' Equal positions compare as 0. List.Sort is not stable, so such controls
                        ' can be numbered in either order.
                        Return 0
                    End If
                End If

            Case ComparisonType.TopDown
                If x.Location.X > y.Location.X Then
                    Return 1
                ElseIf x.Location.X < y.Location.X Then
                    Return -1
                Else
                    If x.Location.Y > y.Location.Y Then
                        Return 1
                    ElseIf x.Location.Y < y.Location.Y Then
                        Return -1
                    Else
                        Return 0
                    End If
                End If
        End Select

        ' Reached only for a ComparisonMethod value outside the two enum members, which then
        ' treats every pair as equal.
        Return 0
    End Function

#End Region

End Class
