Imports System.Collections

Namespace NNKOAPOABOACJENPEJKGLHPMJFJLMLPPGIDP
    ''' <summary>
    ''' Orders objects by the value of the property named in ColumnModes, read through reflection on
    ''' every call. Both objects must expose that property, because it is looked up on the first
    ''' object's type only.
    ''' </summary>
    Public Class ColumnComparer
        Implements IComparer

        ' Public Constructor (sets initial column, ascending order).
        Public Sub New(ByVal columnModes As String)
            ' Defaults to ascending order.
            Me.New(columnModes, Windows.Forms.SortOrder.Ascending)
        End Sub 'New

        ' Public Constructor (sets initial column).
        Public Sub New(ByVal columnModes As String, ByVal orderModes As Windows.Forms.SortOrder)
            m_ColumnModes = columnModes
            m_OrderModes = orderModes
        End Sub 'New


        ' Compare the items in the appropriate column
        ' of the scrolled column headers.
        Public Function Compare(ByVal firstControl As Object, ByVal secondControl As Object) As Integer Implements IComparer.Compare
            'comparing Property Name in both controls
            Dim propertyX As System.Reflection.PropertyInfo = firstControl.[GetType]().GetProperty(ColumnModes)
            'If no property is selected the controls should not be sorted or they have same property values then the comparison returns 0 (equal)
            If OrderModes = Windows.Forms.SortOrder.None OrElse propertyX.GetValue(firstControl, Nothing) = propertyX.GetValue(secondControl, Nothing) Then
                ' Reached for SortOrder.None or for equal values. With None every pair counts as
                ' equal, so no ordering is imposed.
                Return 0
            ElseIf propertyX.GetValue(firstControl, Nothing) > propertyX.GetValue(secondControl, Nothing) Then
                ' Descending flips the sign. For values 5 and 3 it returns -1, which places 5
                ' first.
                If OrderModes = Windows.Forms.SortOrder.Ascending Then
                    'if the sort order is ascending & the order of the controls is from more to less return 1 keeps the order
                    Return 1
                Else
                    'if the sort order is decending & the order of the controls is from more to less return -1 swaps the controls
                    Return -1
                End If
            ElseIf OrderModes = Windows.Forms.SortOrder.Ascending Then
                'if the sort order is ascending & the order of the controls is from less to more return -1 swaps the controls
                Return -1
            Else
                'if the sort order is decending & the order of the controls is from less to more return 1 keeps the order
                Return 1
            End If
        End Function 'Compare


        Private m_ColumnModes As String
        Private m_OrderModes As Windows.Forms.SortOrder
        Public Property OrderModes As Windows.Forms.SortOrder
            Set(ByVal value As Windows.Forms.SortOrder)
                m_OrderModes = value
            End Set
            Get
                Return m_OrderModes
            End Get
        End Property 'OrderModes

        ' Name of the property to sort by.
        Public Property ColumnModes As String
            Set(ByVal value As String)
                ' A new name takes effect on the next Compare, since the property is looked up
                ' each time.
                m_ColumnModes = value
            End Set
            Get
                Return m_ColumnModes
            End Get
        End Property 'ColumnModes


    End Class 'ColumnComparer
End Namespace
