Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Management
Imports System.Collections
Imports System.Globalization

Namespace ROOT.CIMV2.Win32
    
    'Represents a Disk Drive physical media in the computing system. As part of group composition,
    '	Win32_DiskDrivePhysicalMedia decomposes the Win32_DiskDrive object when it represents
    '	the logical device. 
    Public Class DiskDrivePhysicalMedia
        Inherits System.ComponentModel.Component
        
        Private PrivateSystemProperties As ManagementSystemProperties
        
        Private PrivateLateBoundObject As System.Management.ManagementObject
        
        Private AutoCommitProp As Boolean
        
        'The hosting management object:
        Private embeddedObj As System.Management.ManagementBaseObject
        
        ''' <summary>
        ''' curObj points at whichever of PrivateLateBoundObject or embeddedObj this wrapper was
        ''' built with. ManagementClassName, Antecedent and Dependent all read through it.
        ''' </summary>
        Private curObj As System.Management.ManagementBaseObject
        
        Private isEmbedded As Boolean
        
        ''' <summary>
        ''' CreatedWmiNamespace is read only by CreateInstance. OriginatingNamespace, ConstructPath
        ''' and both scope-building GetInstances overloads spell the namespace out again, so
        ''' changing it here alone leaves them on root\CimV2.
        ''' </summary>
        Private Shared CreatedWmiNamespace As String = "root\CimV2"
        
        Private Shared CreatedClassName As String = "Win32_DiskDrivePhysicalMedia"
        
        'Private member variable to hold the 'scope' or namespace in which
        'management object resides.
        Private Shared statMgmtScope As System.Management.ManagementScope = Nothing
        
        #Region "Constructors"
        '
        'Default constructor
        '
        Public Sub New()
            MyBase.New
            ' With a Nothing path the class check is skipped, and the ManagementObject starts with
            ' no path until Path is set.
            Me.InitializeObject(Nothing, Nothing, Nothing)
        End Sub
        
        '
        'Constructor that takes the keys of the instance
        '
        Public Sub New(ByVal keyAntecedent As System.Management.ManagementPath, ByVal keyDependent As System.Management.ManagementPath)
            MyBase.New
            ' Both keys must be non-Nothing because ConstructPath calls ToString on each. The
            ' resulting path already names the class, so the check in InitializeObject passes
            ' without a WMI call.
            Me.InitializeObject(Nothing, New System.Management.ManagementPath(ConstructPath(keyAntecedent, keyDependent)), Nothing)
        End Sub
        
        '
        'Constructor that takes the keys of the instance
        '	and a management scope
        '
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal keyAntecedent As System.Management.ManagementPath, ByVal keyDependent As System.Management.ManagementPath)
            MyBase.New
            Me.InitializeObject(mgmtScope, New System.Management.ManagementPath(ConstructPath(keyAntecedent, keyDependent)), Nothing)
        End Sub
        
        '
        'Constructor that takes a path and get options
        '
        Public Sub New(ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            MyBase.New
            Me.InitializeObject(Nothing, path, getOptions)
        End Sub
        
        '
        'Constructor that takes a management scope for a specific instance
        '
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath)
            MyBase.New
            Me.InitializeObject(mgmtScope, path, Nothing)
        End Sub
        
        '
        'Constructor that takes a path for a specific instance
        '
        Public Sub New(ByVal path As System.Management.ManagementPath)
            MyBase.New
            Me.InitializeObject(Nothing, path, Nothing)
        End Sub
        
        '
        'Constructor that takes a management scope and get options
        '	for retrieving the instance.
        '
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            MyBase.New
            Me.InitializeObject(mgmtScope, path, getOptions)
        End Sub
        
        '
        'Constructor that takes an already retrieved/initialized ManagementObject.
        '
        Public Sub New(ByVal theObject As System.Management.ManagementObject)
            MyBase.New
            ' Initialize must run before the class check. It resets AutoCommitProp to true and
            ' isEmbedded to false, and the embedded overload below then sets isEmbedded to true.
            Me.Initialize
            If CheckIfProperClass(theObject) Then
                Me.PrivateLateBoundObject = theObject
                Me.PrivateSystemProperties = New ManagementSystemProperties(Me.PrivateLateBoundObject)
                Me.curObj = Me.PrivateLateBoundObject
            Else
                Throw New ArgumentException("El nombre de clase no coincide.")
            End If
        End Sub
        
        '
        'Constructor that takes an already retrieved/initialized ManagementBaseObject.
        '
        Public Sub New(ByVal theObject As System.Management.ManagementBaseObject)
            MyBase.New
            Me.Initialize
            If CheckIfProperClass(theObject) Then
                ' An embedded object has no PrivateLateBoundObject. Scope and Path return Nothing,
                ' their setters do nothing, and CommitObject writes nothing back.
                Me.embeddedObj = theObject
                Me.PrivateSystemProperties = New ManagementSystemProperties(theObject)
                Me.curObj = Me.embeddedObj
                Me.isEmbedded = true
            Else
                Throw New ArgumentException("El nombre de clase no coincide.")
            End If
        End Sub
        #End Region
        
        #Region "Properties"
        '
        'Property returns the namespace of the WMI class
        <Browsable(true), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property OriginatingNamespace() As String
            Get
                ' This is a literal and does not follow the namespace of the object actually held.
                Return "root\CimV2"
            End Get
        End Property
        
        '
        'Property returns the class name of the underlying management object.
        <Browsable(true), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ManagementClassName() As String
            Get
                Dim strRet As String = CreatedClassName
                ' The constant name is used when there is no object, when it has no class path, or
                ' when __CLASS is Nothing or String.Empty.
                If (Not (curObj) Is Nothing) Then
                    If (Not (curObj.ClassPath) Is Nothing) Then
                        strRet = CStr(curObj("__CLASS"))
                        If ((strRet Is Nothing)  _
                                    OrElse (strRet Is String.Empty)) Then
                            strRet = CreatedClassName
                        End If
                    End If
                End If
                Return strRet
            End Get
        End Property
        
        '
        'Property that unwraps system properties in a child/derived class
        <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(true)>  _
        Public ReadOnly Property SystemProperties() As ManagementSystemProperties
            Get
                ' Every constructor that does not throw sets this, wrapping the same object that
                ' curObj holds.
                Return Me.PrivateSystemProperties
            End Get
        End Property
        
        '
        'Property to expose the underlying management object
        <Browsable(false), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property LateBoundObject() As System.Management.ManagementBaseObject
            Get
                Return Me.curObj
            End Get
        End Property
        
        '
        'Property that returns the 'scope' in which the contained management
        '	object resides.
        <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(true)>  _
        Public Property Scope() As System.Management.ManagementScope
            Get
                ' Scope is read from the held ManagementObject and is Nothing for an embedded
                ' wrapper.
                If (Me.isEmbedded = false) Then
                    Return Me.PrivateLateBoundObject.Scope
                Else
                    Return Nothing
                End If
            End Get
            Set
                If (Me.isEmbedded = false) Then
                    Me.PrivateLateBoundObject.Scope = value
                End If
            End Set
        End Property
        
        '
        'Property that allows you to specify if the user wants to
        '	automatically persist the underlying management object
        '	after each property put operation by the user.
        <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(false)>  _
        Public Property AutoCommit() As Boolean
            Get
                Return Me.AutoCommitProp
            End Get
            Set
                Me.AutoCommitProp = value
            End Set
        End Property
        
        '
        'Property to set the namespace path and fully specified class name
        <Browsable(true)>  _
        Public Property Path() As System.Management.ManagementPath
            Get
                If (Me.isEmbedded = false) Then
                    Return Me.PrivateLateBoundObject.Path
                Else
                    Return Nothing
                End If
            End Get
            Set
                ' When the wrapper is embedded, an assigned path is ignored without an error.
                If (Me.isEmbedded = false) Then
                    ' Nothing is passed as the scope, so a path that does not name the class is
                    ' checked by binding through the default scope, not through this object's
                    ' Scope.
                    If (Not (Me.CheckIfProperClass(Nothing, value, Nothing))) Then
                        Throw New ArgumentException("El nombre de clase no coincide.")
                    End If
                    Me.PrivateLateBoundObject.Path = value
                End If
            End Set
        End Property
        
        '
        'Static property to hold the 'scope' in which objects of this
        '	class type reside by default. Note that calling objects
        '	in different scopes is much less efficient that calling
        '	objects in the same scope.
        <Browsable(true), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
        Public Shared Property StaticScope() As System.Management.ManagementScope
            Get
                Return DiskDrivePhysicalMedia.statMgmtScope
            End Get
            Set
                ' This shared value is used by GetInstances and CreateInstance whenever no scope
                ' is passed, for every caller in the process. The constructors do not read it:
                ' they pass their own mgmtScope, which may be Nothing, straight to
                ' ManagementObject.
                DiskDrivePhysicalMedia.statMgmtScope = value
            End Set
        End Property
        
        '
        'Property to expose the reference to the physical component
        'that implements the disk drive.
        <Browsable(true), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), Description("La referencia Antecedent representa los componentes físicos que implementa el dispositivo de unidad de disco.")>  _
        Public ReadOnly Property Antecedent() As System.Management.ManagementPath
            Get
                ' The reference is stored as a path string and wrapped in a new ManagementPath on
                ' each read, so changing the returned path does not alter the object. It returns
                ' Nothing while the reference is unset, as on an instance from CreateInstance.
                If (Not (Me.curObj.Item("Antecedent")) Is Nothing) Then
                    Return New System.Management.ManagementPath(Me.curObj.Item("Antecedent").ToString)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        
        '
        'Property to expose the reference to the disk drive.
        <Description("La referencia Dependent representa la unidad de disco. "), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(true)>  _
        Public ReadOnly Property Dependent() As System.Management.ManagementPath
            Get
                If (Not (Me.curObj.Item("Dependent")) Is Nothing) Then
                    Return New System.Management.ManagementPath(Me.curObj.Item("Dependent").ToString)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        #End Region
        
        #Region "Private helper methods"
        '
        'Helper method to determine if an object is of the proper class.
        '
        Private Function CheckIfProperClass(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal OptionsParam As System.Management.ObjectGetOptions) As Boolean
            ' The class name inside the path is compared first, case-insensitively and
            ' culture-independently, so a path that names the class never contacts WMI. Otherwise
            ' a ManagementObject is built from the scope, path and options, and reading its
            ' __CLASS in the overload below makes it fetch the instance from WMI.
            If ((Not (path) Is Nothing)  _
                        AndAlso (String.Compare(path.ClassName, Me.ManagementClassName, true, CultureInfo.InvariantCulture) = 0)) Then
                Return true
            Else
                Return Me.CheckIfProperClass(New System.Management.ManagementObject(mgmtScope, path, OptionsParam))
            End If
        End Function
        
        '
        'Private helper method to determine if an object is of the proper class or a derived class
        '
        '	If the object being compared is not of the same class or a derived class of this object
        '	it will return false.
        '
        Private Function CheckIfProperClass(ByVal theObj As System.Management.ManagementBaseObject) As Boolean
            ' An object passes when __CLASS equals ManagementClassName. During a constructor
            ' curObj is still Nothing, so that name is the constant Win32_DiskDrivePhysicalMedia.
            ' In the Path setter it is the __CLASS of the object already held.
            If ((Not (theObj) Is Nothing)  _
                        AndAlso (String.Compare(CStr(theObj("__CLASS")), Me.ManagementClassName, true, CultureInfo.InvariantCulture) = 0)) Then
                Return true
            Else
                ' __DERIVATION lists the ancestor classes, so an instance of a class derived from
                ' this one is also accepted.
                Dim parents As Array = CType(theObj("__DERIVATION"),Array)
                If (Not (parents) Is Nothing) Then
                    Dim n As Integer
                    n = 0
                    Do While (n < parents.Length)
                        If (String.Compare(CStr(parents.GetValue(n)), Me.ManagementClassName, true, CultureInfo.InvariantCulture) = 0) Then
                            Return true
                        End If
                        n = CType((n + 1),Integer)
                    Loop
                End If
            End If
            Return false
        End Function
        #End Region
        
        #Region "Public Instance methods"
        '
        'Method used to save changes from the underlying management object to WMI storage.
        '
        <Browsable(true)>  _
        Public Sub CommitObject()
            If (Me.isEmbedded = false) Then
                ' Put writes the object's current property values to WMI. The overload below lets
                ' the caller control the put through PutOptions.
                Me.PrivateLateBoundObject.Put
            End If
        End Sub
        
        '
        'Method used to save changes from the underlying management object to WMI storage.
        '
        <Browsable(true)>  _
        Public Sub CommitObject(ByVal putOptions As System.Management.PutOptions)
            If (Me.isEmbedded = false) Then
                Me.PrivateLateBoundObject.Put(putOptions)
            End If
        End Sub
        #End Region
        
        #Region "Private helper methods"
        '
        'Helper called by all constructor.
        '
        Private Sub Initialize()
            ' New wrappers start with AutoCommit set to true.
            Me.AutoCommitProp = true
            Me.isEmbedded = false
        End Sub
        
        
        Private Shared Function ConstructPath(ByVal keyAntecedent As System.Management.ManagementPath, ByVal keyDependent As System.Management.ManagementPath) As String
            Dim strPath As String = "root\CimV2:Win32_DiskDrivePhysicalMedia"
            ' Antecedent is always written before Dependent, each as the ToString of its
            ' ManagementPath, with no quoting added. For keys A and D the result is
            ' root\CimV2:Win32_DiskDrivePhysicalMedia.Antecedent=A,Dependent=D.
            strPath = String.Concat(strPath, String.Concat(".Antecedent=", keyAntecedent.ToString))
            strPath = String.Concat(strPath, String.Concat(",Dependent=", keyDependent.ToString))
            Return strPath
        End Function
        
        '
        'Helper called by all constructor.
        '	Allows specifying particular 'scope'
        '	and initialize management object path
        '	via ManagementPath.
        '
        '	Also allows providing specific GetOptions
        '	which are used when object is initialized.
        '
        Private Sub InitializeObject(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            Me.Initialize
            If ((Not (path) Is Nothing)  _
                        AndAlso (Not (Me.CheckIfProperClass(mgmtScope, path, getOptions)))) Then
                Throw New ArgumentException("El nombre de clase no coincide.")
            End If
            ' This is built after the class check. When the path did not name the class, the check
            ' has already fetched the same instance once through a separate ManagementObject.
            Me.PrivateLateBoundObject = New System.Management.ManagementObject(mgmtScope, path, getOptions)
            Me.PrivateSystemProperties = New ManagementSystemProperties(Me.PrivateLateBoundObject)
            Me.curObj = Me.PrivateLateBoundObject
        End Sub
        #End Region
        
        #Region "GetInstances public method"
        '
        'Returns a collection of all instances of this class.
        Public Shared Function GetInstances() As DiskDrivePhysicalMediaCollection
            Return DiskDrivePhysicalMedia.GetInstances(Nothing, Nothing, Nothing)
        End Function
        
        'Returns a collection of all instances of this
        '	class that satisfy the condition specified
        '	in the WQL string.
        Public Shared Function GetInstances(ByVal condition As String) As DiskDrivePhysicalMediaCollection
            Return DiskDrivePhysicalMedia.GetInstances(Nothing, condition, Nothing)
        End Function
        
        'Returns a collection of all properties that were
        '	specified in the string array.
        'The collection only has those properties set when
        '	the instance were retrieved from WMI.
        'All other properties will be uninitialized.
        Public Shared Function GetInstances(ByVal selectedProperties() As String) As DiskDrivePhysicalMediaCollection
            Return DiskDrivePhysicalMedia.GetInstances(Nothing, Nothing, selectedProperties)
        End Function
        
        'Returns a collection of all properties that were
        '	specified in the string array and that satisfy
        '	the condition specified in the WQL string.
        Public Shared Function GetInstances(ByVal condition As String, ByVal selectedProperties() As String) As DiskDrivePhysicalMediaCollection
            Return DiskDrivePhysicalMedia.GetInstances(Nothing, condition, selectedProperties)
        End Function
        
        '
        'Returns a collection of all instances in the specified management scope
        '	using the given enumeration options.
        '
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal enumOptions As System.Management.EnumerationOptions) As DiskDrivePhysicalMediaCollection
            ' A scope is resolved in this order: the caller's argument, then StaticScope, then a
            ' new scope on root\CimV2 of the local machine.
            If (mgmtScope Is Nothing) Then
                If (statMgmtScope Is Nothing) Then
                    mgmtScope = New System.Management.ManagementScope
                    mgmtScope.Path.NamespacePath = "root\CimV2"
                Else
                    mgmtScope = statMgmtScope
                End If
            End If
            Dim pathobj As System.Management.ManagementPath = New System.Management.ManagementPath
            pathobj.ClassName = "Win32_DiskDrivePhysicalMedia"
            pathobj.NamespacePath = "root\CimV2"
            Dim clsobj As System.Management.ManagementClass = New System.Management.ManagementClass(mgmtScope, pathobj, Nothing)
            ' EnsureLocatable makes each returned object carry the data WMI needs to locate it
            ' again, which Path, CommitObject and Delete rely on. When the caller passes its own
            ' options they are used unchanged.
            If (enumOptions Is Nothing) Then
                enumOptions = New System.Management.EnumerationOptions
                enumOptions.EnsureLocatable = true
            End If
            Return New DiskDrivePhysicalMediaCollection(clsobj.GetInstances(enumOptions))
        End Function
        
        'Returns a collection of all instances of this
        '	class that satisfy the condition specified
        '	in the WQL string and are contained in the specified scope.
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal condition As String) As DiskDrivePhysicalMediaCollection
            Return DiskDrivePhysicalMedia.GetInstances(mgmtScope, condition, Nothing)
        End Function
        
        'Returns a collection of all properties in the
        '	specified management scope and that
        '	were specified in the string array.
        'The collection only has those properties set when
        '	the instance were retrieved from WMI.
        '	All other properties will be uninitialized.
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal selectedProperties() As String) As DiskDrivePhysicalMediaCollection
            Return DiskDrivePhysicalMedia.GetInstances(mgmtScope, Nothing, selectedProperties)
        End Function
        
        'Returns a collection of all instances of this
        '	class that satisfy the condition specified
        '	in the WQL string, that were specified in the string
        '   array, and that are contained in the specified scope.
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal condition As String, ByVal selectedProperties() As String) As DiskDrivePhysicalMediaCollection
            If (mgmtScope Is Nothing) Then
                If (statMgmtScope Is Nothing) Then
                    mgmtScope = New System.Management.ManagementScope
                    mgmtScope.Path.NamespacePath = "root\CimV2"
                Else
                    mgmtScope = statMgmtScope
                End If
            End If
            ' A Nothing condition returns every instance, and a Nothing selectedProperties selects
            ' every property. The condition is placed into the WQL WHERE clause as given.
            Dim objectSearcher As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(mgmtScope, New System.Management.SelectQuery("Win32_DiskDrivePhysicalMedia", condition, selectedProperties))
            Dim enumOptions As System.Management.EnumerationOptions = New System.Management.EnumerationOptions
            ' This overload always forces EnsureLocatable and gives the caller no way to pass
            ' other enumeration options.
            enumOptions.EnsureLocatable = true
            objectSearcher.Options = enumOptions
            Return New DiskDrivePhysicalMediaCollection(objectSearcher.Get)
        End Function
        
        '
        'Creates an instance of the WMI class
        '
        <Browsable(true)>  _
        Public Shared Function CreateInstance() As DiskDrivePhysicalMedia
            Dim mgmtScope As System.Management.ManagementScope = Nothing
            If (statMgmtScope Is Nothing) Then
                mgmtScope = New System.Management.ManagementScope
                mgmtScope.Path.NamespacePath = CreatedWmiNamespace
            Else
                mgmtScope = statMgmtScope
            End If
            ' ManagementClass.CreateInstance returns a ManagementObject, so the non-embedded
            ' constructor is used and CommitObject can later Put it. Until then the new instance
            ' exists only in memory.
            Dim mgmtPath As System.Management.ManagementPath = New System.Management.ManagementPath(CreatedClassName)
            Dim tmpMgmtClass As System.Management.ManagementClass = New System.Management.ManagementClass(mgmtScope, mgmtPath, Nothing)
            Return New DiskDrivePhysicalMedia(tmpMgmtClass.CreateInstance)
        End Function
        #End Region
        
        #Region "Class Methods"
        '
        <Browsable(true)>  _
        Public Sub Delete()
            ' This removes the instance from WMI at once and does not wait for CommitObject.
            Me.PrivateLateBoundObject.Delete
        End Sub
        #End Region
        
        #Region "Enumerator implementation for enumerating instances"
        '
        Public Class DiskDrivePhysicalMediaCollection
            Implements System.Collections.ICollection
            
            Private privColObj As System.Management.ManagementObjectCollection
            
            'Implementation of the ICollection Interface.
            '
            Public Sub New(ByVal objCollection As System.Management.ManagementObjectCollection)
                MyBase.New
                Me.privColObj = objCollection
            End Sub
            
            Public Overridable ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
                Get
                    ' ManagementObjectCollection.Count walks the results to count them, so it can
                    ' cost as much as a full enumeration.
                    Return Me.privColObj.Count
                End Get
            End Property
            
            Public Overridable ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
                Get
                    Return Me.privColObj.IsSynchronized
                End Get
            End Property
            
            Public Overridable ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
                Get
                    ' The wrapper returns itself as SyncRoot, not the inner collection's SyncRoot.
                    Return Me
                End Get
            End Property
            
            '
            'Implementation of ICollection.CopyTo. Just
            ' call the contained collections methods
            Public Overridable Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
                ' The array first receives the raw ManagementObjects and then has each slot they
                ' filled replaced by a wrapper. Its element type must therefore accept both, such as
                ' Object, or SetValue throws.
                Me.privColObj.CopyTo(array, index)
                Dim i As Integer
                For i = index To CType((index + Me.privColObj.Count - 1),Integer) Step 1
                    array.SetValue(New DiskDrivePhysicalMedia(CType(array.GetValue(i),System.Management.ManagementObject)), i)
                Next
            End Sub
            
            Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
                Return New DiskDrivePhysicalMediaEnumerator(Me.privColObj.GetEnumerator)
            End Function
            
            Public Class DiskDrivePhysicalMediaEnumerator
                Implements System.Collections.IEnumerator
                
                Private privObjEnum As System.Management.ManagementObjectCollection.ManagementObjectEnumerator
                
                Public Sub New(ByVal objEnum As System.Management.ManagementObjectCollection.ManagementObjectEnumerator)
                    MyBase.New
                    Me.privObjEnum = objEnum
                End Sub
                
                Public Overridable ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
                    Get
                        ' Each read of Current builds a new wrapper, so two reads of the same
                        ' position give distinct wrappers around the same ManagementObject.
                        Return New DiskDrivePhysicalMedia(CType(Me.privObjEnum.Current,System.Management.ManagementObject))
                    End Get
                End Property
                
                Public Overridable Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
                    Return Me.privObjEnum.MoveNext
                End Function
                
                Public Overridable Sub Reset() Implements System.Collections.IEnumerator.Reset
                    Me.privObjEnum.Reset
                End Sub
            End Class
        End Class
        #End Region
        
        #Region "TypeConverter Implementation for properties of VT_BOOL"
        '
        Public Class WMIValueTypeConverter
            Inherits System.ComponentModel.TypeConverter
            
            Private baseConverter As System.ComponentModel.TypeConverter
            
            Private baseType As System.Type
            
            ''' <summary>
            ''' The default converter for the given type is wrapped, and every member except
            ''' ConvertTo simply delegates to it.
            ''' </summary>
            Public Sub New(ByVal inBaseType As System.Type)
                MyBase.New
                Me.baseConverter = System.ComponentModel.TypeDescriptor.GetConverter(inBaseType)
                Me.baseType = inBaseType
            End Sub
            
            Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal srcType As System.Type) As Boolean
                Return Me.baseConverter.CanConvertFrom(context, srcType)
            End Function
            
            Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
                Return Me.baseConverter.CanConvertTo(context, destinationType)
            End Function
            
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return Me.baseConverter.ConvertFrom(context, culture, value)
            End Function
            
            Public Overrides Function CreateInstance(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal dictionary As System.Collections.IDictionary) As Object
                Return Me.baseConverter.CreateInstance(context, dictionary)
            End Function
            
            Public Overrides Function GetCreateInstanceSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return Me.baseConverter.GetCreateInstanceSupported(context)
            End Function
            
            Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributeVar() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
                Return Me.baseConverter.GetProperties(context, value, attributeVar)
            End Function
            
            Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return Me.baseConverter.GetPropertiesSupported(context)
            End Function
            
            Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
                Return Me.baseConverter.GetStandardValues(context)
            End Function
            
            Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return Me.baseConverter.GetStandardValuesExclusive(context)
            End Function
            
            Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return Me.baseConverter.GetStandardValuesSupported(context)
            End Function
            
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                If (Me.baseType.BaseType Is GetType(System.Enum)) Then
                    ' A value that already has the requested type is returned unchanged before any
                    ' other test.
                    If (value.GetType Is destinationType) Then
                        Return value
                    End If
                    ' For an enum property whose descriptor says the value should not be
                    ' serialized, the marker NULL_ENUM_VALUE is shown instead of a converted
                    ' value.
                    If (((value Is Nothing)  _
                                AndAlso (Not (context) Is Nothing))  _
                                AndAlso (Not context.PropertyDescriptor.ShouldSerializeValue(context.Instance))) Then
                        Return "NULL_ENUM_VALUE"
                    End If
                    Return Me.baseConverter.ConvertTo(context, culture, value, destinationType)
                End If
                If ((Me.baseType Is GetType(Boolean))  _
                            AndAlso (Me.baseType.BaseType Is GetType(System.ValueType))) Then
                    ' A Boolean property that should not be serialized is shown as an empty string
                    ' instead of True or False.
                    If (((value Is Nothing)  _
                                AndAlso (Not (context) Is Nothing))  _
                                AndAlso (Not context.PropertyDescriptor.ShouldSerializeValue(context.Instance))) Then
                        Return ""
                    End If
                    Return Me.baseConverter.ConvertTo(context, culture, value, destinationType)
                End If
                ' Every other property type is also shown blank in a property editor when its
                ' value should not be serialized.
                If ((Not (context) Is Nothing)  _
                            AndAlso (Not context.PropertyDescriptor.ShouldSerializeValue(context.Instance))) Then
                    Return ""
                End If
                Return Me.baseConverter.ConvertTo(context, culture, value, destinationType)
            End Function
        End Class
        #End Region
        
        '
        '        Represents WMI system properties that are included in every
        '        management object.
        '        
        <TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>  _
        Public Class ManagementSystemProperties
            
            ''' <summary>
            ''' Nothing is cached here. Each property reads the matching WMI system property from
            ''' the held object on every call.
            ''' </summary>
            Private PrivateLateBoundObject As System.Management.ManagementBaseObject
            
            Public Sub New(ByVal ManagedObject As System.Management.ManagementBaseObject)
                MyBase.New
                Me.PrivateLateBoundObject = ManagedObject
            End Sub
            
            <Browsable(true)>  _
            Public ReadOnly Property GENUS() As Integer
                Get
                    ' CType turns a null __GENUS into 0, and the same happens for
                    ' __PROPERTY_COUNT.
                    Return CType(Me.PrivateLateBoundObject("__GENUS"),Integer)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property [CLASS]() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__CLASS"),String)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property SUPERCLASS() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__SUPERCLASS"),String)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property DYNASTY() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__DYNASTY"),String)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property RELPATH() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__RELPATH"),String)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property PROPERTY_COUNT() As Integer
                Get
                    Return CType(Me.PrivateLateBoundObject("__PROPERTY_COUNT"),Integer)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property DERIVATION() As String()
                Get
                    ' The ancestor names come in the order WMI stores them in __DERIVATION.
                    Return CType(Me.PrivateLateBoundObject("__DERIVATION"),String())
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property SERVER() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__SERVER"),String)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property [NAMESPACE]() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__NAMESPACE"),String)
                End Get
            End Property
            
            <Browsable(true)>  _
            Public ReadOnly Property PATH() As String
                Get
                    Return CType(Me.PrivateLateBoundObject("__PATH"),String)
                End Get
            End Property
        End Class
    End Class
End Namespace
