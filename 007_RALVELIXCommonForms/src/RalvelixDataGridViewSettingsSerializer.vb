Imports System.IO
Imports System.Windows.Forms
Imports System.Xml

''' <summary>
''' Provides a way to save settings for RalvelixDataGridView controls.
''' </summary>
''' <remarks>
''' The component is intentionally not inherited from standard <c>IComponent</c>
''' class so that system such as IOC or Unity won't treat it as a registered
''' service option for instantiation and such.
''' </remarks>
Public NotInheritable Class RalvelixDataGridViewSettingsSerializer

    #Region " Fields "

    ''' <summary>
    ''' These names form the file layout. Renaming any of them orphans settings already saved under
    ''' the old name.
    ''' </summary>
    Private Const ColumnElement As String = "Column"
    Private Const ColumnsElement As String = "Columns"
    Private Const DisplayIndexAttribute As String = "displayIndex"
    Private Const FileName As String = "Grid Settings.xml"
    Private Const NameAttribute As String = "name"
    Private Const RALVELIX As String = "RALVELIX"
    Private Const RalvelixDataGridViewElement As String = "RalvelixDataGridView"
    Private Const RalvelixDataGridViewsElement As String = "RalvelixDataGridViews"
    Private Const RalvelixDataGridviewSettingsElement As String = "RalvelixDataGridviewSettings"
    Private Const SortElement As String = "Sort"
    Private Const SortDirectionAttribute As String = "SortDirection"
    Private Const SortedColumnAttribute As String = "SortedColumn"
    Private Const VersionAttribute As String = "version"
    Private Const VisibleAttribute As String = "visible"

    #End Region

    #Region " Constructors "

    ''' <summary>
    ''' Private so the type is never instantiated; all members are shared.
    ''' </summary>
    Private Sub New()
    End Sub

    #End Region

    #Region " Methods "

    ''' <summary>
    ''' Builds &lt;folder&gt;\RALVELIX\&lt;applicationName&gt;\Grid Settings.xml. The folder is
    ''' CommonApplicationData for AllUsers and the roaming ApplicationData for any other scope.
    ''' </summary>
    Private Shared Function BuildFilePath(ByVal scope As UserScope, ByVal applicationName As String) As String
        Dim storeLocation As String

        If scope = UserScope.AllUsers Then
            storeLocation = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Else
            storeLocation = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End If

        storeLocation = Path.Combine(storeLocation, RALVELIX)
        storeLocation = Path.Combine(storeLocation, applicationName)

        Return Path.Combine(storeLocation, FileName)
    End Function

    ''' <summary>
    ''' Produces a RalvelixDataGridView element with one Sort element and one Columns element. Columns
    ''' holds one Column per grid column, in collection order rather than display order.
    ''' </summary>
    Private Shared Function GenerateDataGridViewSettingsNode(ByVal document As XmlDocument, ByVal grid As DataGridView) As XmlElement
        ' Create the RalvelixDataGridView settings node
        Dim attribute As XmlAttribute
        Dim gridNameAttribute As XmlAttribute
        Dim gridSettings As XmlElement = document.CreateElement(RalvelixDataGridViewElement)

        gridNameAttribute = document.CreateAttribute(NameAttribute)
        gridNameAttribute.Value = grid.Name
        gridSettings.Attributes.Append(gridNameAttribute)

        ' Create the DataGridView sort node
        Dim sortedColumn As DataGridViewColumn
        Dim sort As XmlElement = document.CreateElement(SortElement)

        sortedColumn = grid.SortedColumn
        ' SortedColumn is omitted when no column is sorted, while SortDirection is always written.
        If Not sortedColumn Is Nothing Then
            attribute = document.CreateAttribute(SortedColumnAttribute)
            attribute.Value = sortedColumn.Name
            sort.Attributes.Append(attribute)
        End If

        attribute = document.CreateAttribute(SortDirectionAttribute)
        attribute.Value = grid.SortOrder.ToString
        sort.Attributes.Append(attribute)

        gridSettings.AppendChild(sort)

        ' Create the DataGridView columns node
        Dim column As XmlElement
        Dim columns As XmlElement = document.CreateElement(ColumnsElement)

        For Each gridColumn As DataGridViewColumn In grid.Columns
            ' Create the column setting node
            column = document.CreateElement(ColumnElement)

            ' Create the column Name attribute
            attribute = document.CreateAttribute(NameAttribute)
            attribute.Value = gridColumn.Name
            column.Attributes.Append(attribute)

            ' Create the column DisplayIndex attribute
            attribute = document.CreateAttribute(DisplayIndexAttribute)
            ' Stored as a plain integer and read back with CInt; for example, a column shown third
            ' is stored as 2.
            attribute.Value = gridColumn.DisplayIndex.ToString(My.Application.Culture)
            column.Attributes.Append(attribute)

            ' Create the column Visible attribute
            attribute = document.CreateAttribute(VisibleAttribute)
            ' Boolean.ToString gives True or False, which CBool accepts when restoring.
            attribute.Value = gridColumn.Visible.ToString
            column.Attributes.Append(attribute)

            ' Add the current column settings to the column node
            columns.AppendChild(column)
        Next

        ' Add the DataGridView columns to the DataGridView Settings node
        gridSettings.AppendChild(columns)

        ' Return the DataGridView settings
        Return gridSettings
    End Function

    ''' <summary>
    ''' Minimal document with root version 1 and an empty RalvelixDataGridViews element, so lookups
    ''' always find the grids node.
    ''' </summary>
    Private Shared Function GenerateNewFile() As XmlDocument
        Dim attribute As XmlAttribute
        Dim document As New XmlDocument
        Dim gridsElement As XmlNode
        Dim rootSettingsElement As XmlNode = document.CreateElement(RalvelixDataGridviewSettingsElement)

        ' Add the version attribute
        attribute = document.CreateAttribute(VersionAttribute)
        attribute.Value = "1"
        rootSettingsElement.Attributes.Append(attribute)

        ' Add the RalvelixDataGridViews element
        gridsElement = document.CreateElement(RalvelixDataGridViewsElement)
        rootSettingsElement.AppendChild(gridsElement)

        ' Create the base document file
        document.AppendChild(rootSettingsElement)

        ' Return the document
        Return document
    End Function

    ''' <summary>
    ''' A missing file yields an empty in-memory document; nothing is written until SaveSettings.
    ''' </summary>
    Private Shared Function OpenSettings(ByVal scope As UserScope) As XmlDocument
        Dim document As XmlDocument

        ' Check whether the user has already stored settings. If they have
        ' the open the file. If not create a new base document
        If File.Exists(FilePath(scope)) Then
            document = New XmlDocument
            ' Nothing stops the loader from resolving external DTDs or entities referenced by the
            ' file.
            document.XmlResolver = Nothing
            ' A malformed file throws here, so both ReadSettings and SaveSettings throw for it.
            document.Load(FilePath(scope))
        Else
            document = GenerateNewFile()
        End If

        ' Return the settings file
        Return document
    End Function

    ''' <summary>
    ''' Reads from the per-user store.
    ''' </summary>
    Public Shared Sub ReadSettings(ByVal ParamArray grids() As DataGridView)
        ReadSettings(UserScope.SingleUser, grids)
    End Sub

    ''' <summary>
    ''' Applies the saved layout to each named grid; grids with no saved entry are left as they are.
    ''' Grids are restored one by one, so an unnamed grid later in the list throws after earlier
    ''' grids were already changed.
    ''' </summary>
    Public Shared Sub ReadSettings(ByVal scope As UserScope, ByVal ParamArray grids() As DataGridView)
        ' Validate the parameters 
        If grids Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("grid", GetType(DataGridView))
        End If

        If grids.Length = 0 Then
            ExceptionHelper.ThrowCollectionCannotBeEmptyArgumentException("grids")
        End If

        ' Open the user settings file
        Dim document As XmlDocument = OpenSettings(scope)

        ' Select the gird views node.  This method of lookup prevents issues with the 
        ' element being at the relative location
        Dim gridNode As XmlNode = ReturnRalvelixDataGridViewsNode(document)
        ' Also reached when the file's root is not RalvelixDataGridviewSettings; grid names are then
        ' not checked.
        If gridNode Is Nothing Then
            ' If the grid node isn't found then return. No settings have been stored
            Return
        End If

        ' Update the settings for all DataGridView controls which are referenced
        ' and have a previously saved setting
        Dim gridSettings As XmlNodeList
        For Each grid As DataGridView In grids

            If String.IsNullOrEmpty(grid.Name) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringInvalidOperationException("DataGridView.Name")
            End If

            gridSettings = ReturnNodesForGrid(document, grid.Name)

            If (gridSettings IsNot Nothing) AndAlso (gridSettings.Count <> 0) Then
                ' Only the first matching entry is used. SaveSettings leaves at most one entry per
                ' name.
                RestoreGridSettings(gridSettings.Item(0), grid)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Expects a Columns child, which GenerateDataGridViewSettingsNode always writes. Columns are
    ''' restored before sorting, and the sort is attempted even when no column entry matched.
    ''' </summary>
    Private Shared Sub RestoreGridSettings(ByVal settingsElement As XmlNode, ByVal grid As DataGridView)
        ' Select the setting elements
        ' Restore the DataGridView settings
        Dim nodes As XmlNodeList = settingsElement.Item(ColumnsElement).ChildNodes

        If (nodes IsNot Nothing) AndAlso (nodes.Count > 0) Then
            Dim column As DataGridViewColumn
            Dim columnAttribute As XmlAttribute

            For Each node As XmlNode In nodes

                ' Select the column name attribute
                columnAttribute = node.Attributes(NameAttribute)
                If columnAttribute IsNot Nothing Then

                    ' Only restore settings for columns that exist in the referenced grid
                    If Not grid.Columns.Contains(columnAttribute.Value) Then
                        Continue For
                    End If

                    column = grid.Columns.Item(columnAttribute.Value)

                    ' Set the column display index
                    columnAttribute = node.Attributes(DisplayIndexAttribute)
                    If columnAttribute IsNot Nothing Then
                        ' The saved index must be below the current column count, or DisplayIndex
                        ' throws.
                        column.DisplayIndex = CInt(columnAttribute.Value)
                    End If

                    ' Set the column visibility
                    columnAttribute = node.Attributes(VisibleAttribute)
                    If columnAttribute IsNot Nothing Then
                        column.Visible = CBool(columnAttribute.Value)
                    End If
                End If
            Next
        End If

        ' Set the grid sorting
        SetDataGridViewSort(settingsElement, grid)
    End Sub

    Private Shared Function ReturnNodesForGrid(ByVal document As XmlDocument, ByVal gridName As String) As XmlNodeList
        ' Locate the settings for the specified grid
        Dim gridSettingsElement As String = String.Format(My.Application.Culture, "/{0}/{1}/{2}[@{3}='{4}']",
                                                          RalvelixDataGridviewSettingsElement,
                                                          RalvelixDataGridViewsElement,
                                                          RalvelixDataGridViewElement,
                                                          NameAttribute, gridName)

        ' Attempt to load the grid settings
        Return document.SelectNodes(gridSettingsElement)
    End Function

    ''' <summary>
    ''' Absolute path, so a file with a different root element yields Nothing.
    ''' </summary>
    Private Shared Function ReturnRalvelixDataGridViewsNode(ByVal document As XmlDocument) As XmlNode
        ' Attempt to retrieve the RalvelixDataGridViews element
        Dim ralvelixGridsElement As String = String.Format(My.Application.Culture, "/{0}/{1}",
                                                       RalvelixDataGridviewSettingsElement,
                                                       RalvelixDataGridViewsElement)

        Return document.SelectSingleNode(ralvelixGridsElement)
    End Function

    ''' <summary>
    ''' Writes to the per-user store.
    ''' </summary>
    Public Shared Sub SaveSettings(ByVal ParamArray grids() As DataGridView)
        SaveSettings(UserScope.SingleUser, grids)
    End Sub

    ''' <summary>
    ''' Read-modify-write: entries for grids not passed in are kept, and every existing entry for a
    ''' passed grid's name is replaced. The file is written only after all grids are processed, so
    ''' an unnamed grid throws before anything reaches disk.
    ''' </summary>
    Public Shared Sub SaveSettings(ByVal scope As UserScope, ByVal ParamArray grids() As DataGridView)
        ' Validate the parameters
        If grids Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("grids", GetType(RalvelixDataGridView()))
        End If

        If grids.Length = 0 Then
            ExceptionHelper.ThrowCollectionCannotBeEmptyArgumentException("grids")
        End If

        ' Open the existing settings file
        Dim document As XmlDocument = OpenSettings(scope)

        ' Check for a RalvelixDataGridViews element in the document
        Dim ralvelixGridsElement As XmlNode = ReturnRalvelixDataGridViewsNode(document)

        ' If the RalvelixDataGridViews element doesn't exist then start over
        ' with a new base document
        If ralvelixGridsElement Is Nothing Then
            ' The unrecognised content is discarded, and the new document replaces the whole file.
            document = GenerateNewFile()
            ralvelixGridsElement = ReturnRalvelixDataGridViewsNode(document)
        End If

        ' Save settings for all DataGridViews
        Dim gridSettingsElement As XmlElement
        Dim gridSettings As XmlNodeList
        Dim removeNode As XmlNode

        For Each grid As DataGridView In grids

            ' Verify the grid has a name.  The name is required to ensure
            ' proper storage of settings
            If String.IsNullOrEmpty(grid.Name) Then
                ExceptionHelper.ThrowCannotBeNullOrEmptyStringInvalidOperationException("DataGridView.Name")
            End If

            ' Check for existing settings for the grid and remove all applicable nodes
            gridSettings = ReturnNodesForGrid(document, grid.Name)

            If Not gridSettings Is Nothing Then
                For Each removeNode In gridSettings
                    ' Removes duplicates too, so the new entry becomes the only one for this name.
                    ralvelixGridsElement.RemoveChild(removeNode)
                Next
            End If

            ' Create the grid settings node with the RalvelixDataGridView specific settings
            gridSettingsElement = GenerateDataGridViewSettingsNode(document, grid)

            If Not gridSettingsElement Is Nothing Then
                ' Add the current grid setting node to the RalvelixDataGridViews element
                ralvelixGridsElement.AppendChild(gridSettingsElement)
            End If
        Next

        ' Validate the existance of the store path
        ValidatePath(scope)

        ' Save the document
        Using stream As FileStream = File.Create(FilePath(scope))
            document.Save(stream)
            stream.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Leaves the grid's order untouched when the direction is missing, unrecognised or None, or
    ''' when the saved column no longer exists.
    ''' </summary>
    Private Shared Sub SetDataGridViewSort(ByVal settingsElement As XmlNode, ByVal grid As DataGridView)
        ' Select the sort settings node
        Dim sort As XmlNode = settingsElement.SelectSingleNode(SortElement)

        ' If no sort node was found then return
        If sort Is Nothing Then
            Return
        End If

        ' Determine how to sort the grid
        Dim column As DataGridViewColumn
        Dim direction As SortOrder
        Dim sortDirection As XmlAttribute = sort.Attributes(SortDirectionAttribute)

        If sortDirection IsNot Nothing Then

            ' IsDefined with a string matches member names case-sensitively, as SortOrder.ToString
            ' writes them. Otherwise direction keeps its default, None.
            Dim isSortOrder As Boolean = System.Enum.IsDefined(GetType(SortOrder), sortDirection.Value)
            If isSortOrder Then
                direction = CType([Enum].Parse(GetType(SortOrder), sortDirection.Value), SortOrder)
            End If
        End If

        ' Check for grid sorting to actually be set
        If direction = SortOrder.None Then
            Return
        End If

        ' Set the default target sort column to Nothing
        column = Nothing

        ' Check for a sorted column
        Dim SortedColum As XmlAttribute = sort.Attributes(SortedColumnAttribute)

        If SortedColum IsNot Nothing Then
            ' The name indexer yields Nothing for an unknown column, which is handled below.
            column = grid.Columns.Item(SortedColum.Value)
        End If

        ' If the column doesn't exists then return
        If column Is Nothing Then
            Return
        End If

        ' Sort the grid with the designated column.
        If (direction = SortOrder.Ascending) Then
            grid.Sort(column, System.ComponentModel.ListSortDirection.Ascending)
        Else
            grid.Sort(column, System.ComponentModel.ListSortDirection.Descending)
        End If
    End Sub

    ''' <summary>
    ''' CreateDirectory also creates any missing parent folders, including RALVELIX.
    ''' </summary>
    Private Shared Sub ValidatePath(ByVal scope As UserScope)
        ' Validate the existance of the store path
        Dim exists As Boolean
        Dim storeLocation As String = Path.GetDirectoryName(FilePath(scope))

        exists = Directory.Exists(storeLocation)

        If Not exists Then
            Directory.CreateDirectory(storeLocation)
        End If
    End Sub

    #End Region

    #Region " Properties "

    ''' <summary>
    ''' Each path is cached once per scope for the life of the process. The application name is
    ''' looked up on every call but only used the first time.
    ''' </summary>
    Private Shared _AllUsersFilePath As String
    Private Shared _SingleUserFilePath As String

    ''' <summary> 
    ''' Gets the settings file path for each store type.
    ''' </summary>
    Private Shared ReadOnly Property FilePath(ByVal scope As UserScope) As String
        Get
            ' Get the executing application's name
            Dim app As RalvelixApplicationInfo
            ' Used as the folder name when no executing application info is available.
            Dim appName As String = "Unknown Application"

            app = RalvelixApplicationInfo.ExecutingApplicationInfo

            If app IsNot Nothing Then
                appName = app.Name
            End If

            ' Check for the requested store path in the cache before generating it.
            ' This allows the file path to be cached for performance reasons
            If scope = UserScope.AllUsers Then
                If String.IsNullOrEmpty(_AllUsersFilePath) Then
                    _AllUsersFilePath = BuildFilePath(scope, appName)
                End If
                Return _AllUsersFilePath
            Else
                If String.IsNullOrEmpty(_SingleUserFilePath) Then
                    _SingleUserFilePath = BuildFilePath(scope, appName)
                End If
                Return _SingleUserFilePath
            End If
        End Get
    End Property

    #End Region
End Class
