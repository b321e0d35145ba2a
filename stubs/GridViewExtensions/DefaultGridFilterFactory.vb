' Stand-in for the GridViewExtensions grid-filter library: the factory that makes column filters.

Namespace GridViewExtensions.GridFilterFactories

    ''' <summary>
    ''' Makes one filter of DefaultGridFilterType per column. The stand-in only has text filters, so
    ''' the distinct-value, in-between and enumeration settings are kept but change nothing.
    ''' </summary>
    Public Class DefaultGridFilterFactory

        Public Property CreateDistinctGridFilters As Boolean
        Public Property DefaultGridFilterType As Type = GetType(TextGridFilter)
        Public Property DefaultShowDateInBetweenOperator As Boolean
        Public Property DefaultShowNumericInBetweenOperator As Boolean
        Public Property HandleEnumerationTypes As Boolean
        Public Property MaximumDistinctValues As Integer = 20

        Friend Function CreateGridFilter(columnName As String, dataType As Type) As TextGridFilter
            Dim filter As TextGridFilter
            If DefaultGridFilterType IsNot Nothing AndAlso GetType(TextGridFilter).IsAssignableFrom(DefaultGridFilterType) Then
                filter = CType(Activator.CreateInstance(DefaultGridFilterType), TextGridFilter)
            Else
                filter = New TextGridFilter()
            End If
            filter.ColumnName = columnName
            filter.DataType = IIf(dataType Is Nothing, GetType(String), dataType)
            Return filter
        End Function

    End Class

End Namespace
