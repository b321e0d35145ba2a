' Wraps instances of the WMI class Win32_PhysicalMedia in the root\CimV2 namespace as a
' designer-friendly component with typed, read-only properties. Each wrapper holds one underlying
' WMI object in curObj. That object is either a ManagementObject bound to a path, which is
' fetched, committed and deleted through PrivateLateBoundObject, or an embedded
' ManagementBaseObject that has no path or scope. The numeric, Boolean, date and enum getters map
' a missing WMI value to a default, and the paired Is...Null and ShouldSerialize... members let
' the nested WMIValueTypeConverter show those absent values as blank. The static GetInstances and
' CreateInstance pick a scope from the argument, then StaticScope, then a new root\CimV2 scope,
' and hand results back through PhysicalMediaCollection, which wraps each object only when it is
' read. ToDateTime and ToDmtfDateTime convert between DMTF datetime strings and DateTime.
Imports System.ComponentModel
Imports System.Management
Imports System.Globalization

Namespace ROOT.CIMV2.Win32
    
    Public Class PhysicalMedia
        Inherits System.ComponentModel.Component
        
        ''' <summary>
        ''' Reads WMI system properties such as __CLASS and __PATH from the same object curObj
        ''' refers to; every constructor path assigns it.
        ''' </summary>
        Private PrivateSystemProperties As ManagementSystemProperties
        
        ''' <summary>
        ''' Bound object behind Scope, Path, CommitObject and Delete; it stays Nothing when the
        ''' wrapper was built from an embedded ManagementBaseObject, because that constructor never
        ''' assigns it.
        ''' </summary>
        Private PrivateLateBoundObject As System.Management.ManagementObject
        
        ''' <summary>
        ''' Backing value for AutoCommit, reset to True by Initialize on every construction path.
        ''' </summary>
        Private AutoCommitProp As Boolean
        
        ''' <summary>
        ''' Holds the object passed to the ManagementBaseObject constructor; once it is set, the
        ''' instance counts as embedded.
        ''' </summary>
        Private embeddedObj As System.Management.ManagementBaseObject
        
        ''' <summary>
        ''' The single object every property getter reads from, aliasing either
        ''' PrivateLateBoundObject or embeddedObj depending on which constructor ran; it is Nothing
        ''' while a constructor is still validating its argument.
        ''' </summary>
        Private curObj As System.Management.ManagementBaseObject
        
        ''' <summary>
        ''' When True, Scope and Path return Nothing, their setters do nothing and CommitObject
        ''' skips the Put, since an embedded object has no bound path to use.
        ''' </summary>
        Private isEmbedded As Boolean
        
        ''' <summary>
        ''' Namespace used to build default scopes for the static query and creation methods.
        ''' </summary>
        Private Shared CreatedWmiNamespace As String = "root\CimV2"
        
        ''' <summary>
        ''' Fallback class name used by ManagementClassName whenever no object, or no __CLASS value,
        ''' is available.
        ''' </summary>
        Private Shared CreatedClassName As String = "Win32_PhysicalMedia"
        
        ''' <summary>
        ''' Shared by all instances of this class; once set through StaticScope, GetInstances and
        ''' CreateInstance use it instead of building a default root\CimV2 scope.
        ''' </summary>
        Private Shared statMgmtScope As System.Management.ManagementScope = Nothing
        
        Public Sub New()
            MyBase.New
            ' With no path the class check is skipped entirely, so the wrapper starts with an
            ' unbound ManagementObject and no key.
            Me.InitializeObject(Nothing, Nothing, Nothing)
        End Sub
        
        Public Sub New(ByVal keyTag As String)
            MyBase.New
            ' ConstructPath turns the key into a path such as
            ' root\CimV2:Win32_PhysicalMedia.Tag="DISK1"; that path names the expected class, so
            ' the check passes by name without reading the object.
            Me.InitializeObject(Nothing, New System.Management.ManagementPath(PhysicalMedia.ConstructPath(keyTag)), Nothing)
        End Sub
        
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal keyTag As String)
            MyBase.New
            ' Same as the keyTag constructor, but binds the object to the given scope, which is
            ' also the scope used if the class check has to read the object.
            Me.InitializeObject(mgmtScope, New System.Management.ManagementPath(PhysicalMedia.ConstructPath(keyTag)), Nothing)
        End Sub
        
        Public Sub New(ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            MyBase.New
            ' The options given here apply both to the object created for the class check, if one
            ' is needed, and to the wrapped object itself.
            Me.InitializeObject(Nothing, path, getOptions)
        End Sub
        
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath)
            MyBase.New
            ' Scope and path are both passed on, so a path without a namespace is resolved against
            ' the supplied scope.
            Me.InitializeObject(mgmtScope, path, Nothing)
        End Sub
        
        Public Sub New(ByVal path As System.Management.ManagementPath)
            MyBase.New
            Me.InitializeObject(Nothing, path, Nothing)
        End Sub
        
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            MyBase.New
            ' Every path-based constructor ends up in InitializeObject, which validates the class
            ' and then creates the bound object.
            Me.InitializeObject(mgmtScope, path, getOptions)
        End Sub
        
        Public Sub New(ByVal theObject As System.Management.ManagementObject)
            MyBase.New
            ' Initialize runs first so AutoCommit and isEmbedded are set before validation; curObj
            ' is still Nothing here, so the check compares against the fixed class name.
            Initialize
            ' Accepts the object when its __CLASS, or any entry of its __DERIVATION, equals
            ' Win32_PhysicalMedia ignoring case, so instances of derived classes are wrapped too.
            If (CheckIfProperClass(theObject) = True) Then
                PrivateLateBoundObject = theObject
                PrivateSystemProperties = New ManagementSystemProperties(PrivateLateBoundObject)
                ' The wrapper keeps the caller's object reference instead of fetching its own, so
                ' later Put calls write whatever has been changed on that same object.
                curObj = PrivateLateBoundObject
            Else
                ' The message is the one used throughout this class for a class mismatch; nothing
                ' is stored before it is thrown.
                Throw New System.ArgumentException("El nombre de clase no coincide.")
            End If
        End Sub
        
        Public Sub New(ByVal theObject As System.Management.ManagementBaseObject)
            MyBase.New
            ' This overload receives objects typed only as ManagementBaseObject; a
            ' ManagementObject argument binds to the more specific constructor above instead.
            Initialize
            If (CheckIfProperClass(theObject) = True) Then
                embeddedObj = theObject
                PrivateSystemProperties = New ManagementSystemProperties(theObject)
                curObj = embeddedObj
                ' Marking the object embedded turns off Scope, Path and commits, because
                ' PrivateLateBoundObject is never assigned on this path.
                isEmbedded = true
            Else
                Throw New System.ArgumentException("El nombre de clase no coincide.")
            End If
        End Sub
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property OriginatingNamespace() As String
            Get
                ' Constant text; it does not read the namespace of the wrapped object.
                Return "root\CimV2"
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property ManagementClassName() As String
            Get
                Dim strRet As String = CreatedClassName
                ' Starts from the fixed class name and switches to the object's own __CLASS only
                ' when an object with a class path exists, so an instance of a derived class
                ' reports its derived name; an empty or missing __CLASS falls back again.
                If (Not (curObj) Is Nothing) Then
                    If (Not (curObj.ClassPath) Is Nothing) Then
                        strRet = CType(curObj("__CLASS"),String)
                        If ((strRet Is Nothing)  _
                                    OrElse (strRet Is String.Empty)) Then
                            strRet = CreatedClassName
                        End If
                    End If
                End If
                Return strRet
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property SystemProperties() As ManagementSystemProperties
            Get
                ' The ExpandableObjectConverter on ManagementSystemProperties lets a property grid
                ' show these values as one nested, expandable group.
                Return PrivateSystemProperties
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property LateBoundObject() As System.Management.ManagementBaseObject
            Get
                ' Returns whichever object backs the getters, embedded or bound, for callers who
                ' need WMI values this wrapper does not expose.
                Return curObj
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public Property Scope() As System.Management.ManagementScope
            Get
                If (isEmbedded = false) Then
                    ' Embedded wrappers have no bound object, so there is no scope to report and
                    ' Nothing is returned.
                    Return PrivateLateBoundObject.Scope
                Else
                    Return Nothing
                End If
            End Get
            Set
                If (isEmbedded = false) Then
                    ' The scope is stored on the bound object itself; embedded wrappers ignore the
                    ' assignment without raising an error.
                    PrivateLateBoundObject.Scope = value
                End If
            End Set
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public Property AutoCommit() As Boolean
            Get
                Return AutoCommitProp
            End Get
            Set
                ' Only stores the flag; none of the getters or commit methods in this class read
                ' it.
                AutoCommitProp = value
            End Set
        End Property
        
        <BrowsableAttribute(true)>  _
        Public Property Path() As System.Management.ManagementPath
            Get
                If (isEmbedded = false) Then
                    Return PrivateLateBoundObject.Path
                Else
                    Return Nothing
                End If
            End Get
            Set
                If (isEmbedded = false) Then
                    ' The new path must name Win32_PhysicalMedia, or else resolve to an object
                    ' whose class or ancestors match. The fallback check builds its object with no
                    ' scope or options, and compares against ManagementClassName, which now
                    ' reflects the class of the object already wrapped.
                    If ((CheckIfProperClass(Nothing, value, Nothing) = true)  _
                                = false) Then
                        Throw New System.ArgumentException("El nombre de clase no coincide.")
                    End If
                    ' curObj refers to this same object, so no other field needs updating after
                    ' the path changes.
                    PrivateLateBoundObject.Path = value
                End If
            End Set
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public Shared Property StaticScope() As System.Management.ManagementScope
            Get
                Return statMgmtScope
            End Get
            Set
                ' Changing it affects every later static query and CreateInstance call, but not
                ' wrappers that were already built with their own scope.
                statMgmtScope = value
            End Set
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsCapacityNull() As Boolean
            Get
                ' Checks the raw value for Nothing; ShouldSerializeCapacity and, through it, the
                ' type converter use this to tell an absent capacity from a stored zero.
                If (curObj("Capacity") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("El número de bytes que se pueden leer o escribir en Media. Esta propiedad no e"& _ 
            "s aplicable a ""Hard Copy"" (documentación) o limpiador de Media. No se debe asumir "& _ 
            "la compresión de datos, ya que aumentaría el valor en esta propiedad. Para cintas,"& _ 
            " se asumirá que no hay grabadas marcas de archivo o zonas de espacio vacías en Med"& _ 
            "ia.")>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        Public ReadOnly Property Capacity() As ULong
            Get
                ' A missing capacity reads as 0, which looks the same as a real zero unless
                ' IsCapacityNull is checked first.
                If (curObj("Capacity") Is Nothing) Then
                    Return CType(0,ULong)
                Else
                    Return CType(curObj("Capacity"),ULong)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("La propiedad Caption es una descripción textual breve (cadena de una línea) de"& _ 
            "l objeto.")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Caption() As String
            Get
                ' Like every string getter here, this passes Nothing through when WMI holds no
                ' value, so callers must be ready for null text.
                Return CType(curObj("Caption"),String)
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsCleanerMediaNull() As Boolean
            Get
                ' Nothing here means WMI supplied no value, which the Boolean getter alone cannot
                ' show because it falls back to False.
                If (curObj("CleanerMedia") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Valor de tipo booleano que indica que el medio físico se usa para la limpieza y "& _ 
            "no para el almacenamiento de datos.")>  _
        Public ReadOnly Property CleanerMedia() As Boolean
            Get
                ' An absent value reads as False, since CType of 0 to Boolean is False; only
                ' IsCleanerMediaNull tells that apart from a stored False.
                If (curObj("CleanerMedia") Is Nothing) Then
                    Return CType(0,Boolean)
                Else
                    Return CType(curObj("CleanerMedia"),Boolean)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("CreationClassName indica el nombre de la clase o de la subclase utilizada en la c"& _ 
            "reación de una instancia. Al utilizarse con las demás propiedades clave  de esta c"& _ 
            "lase, esta propiedad permite que todas las instancias de esta clase y sus subclase"& _ 
            "s estén especialmente identificadas.")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property CreationClassName() As String
            Get
                Return CType(curObj("CreationClassName"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("La propiedad Description ofrece una descripción textual del objeto. ")>  _
        Public ReadOnly Property Description() As String
            Get
                Return CType(curObj("Description"),String)
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsHotSwappableNull() As Boolean
            Get
                ' Backs ShouldSerializeHotSwappable, which decides whether the converter shows a
                ' value or an empty string for HotSwappable.
                If (curObj("HotSwappable") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Un componente físico es intercambiable en caliente si es posible reemplazar el el"& _ 
            "emento con otro físicamente diferente pero equivalente al tiempo que se aplica ene"& _ 
            "rgía al paquete contenedor (es decir, mientras está conectado). Por ejemplo, un co"& _ 
            "mponente ventilador puede estar diseñado para ser intercambiable en caliente. Todo"& _ 
            "s los componentes de este tipo son extraíbles y reemplazables de forma inherente."& _ 
            "")>  _
        Public ReadOnly Property HotSwappable() As Boolean
            Get
                ' Same missing-means-False rule as the other Boolean getters in this class.
                If (curObj("HotSwappable") Is Nothing) Then
                    Return CType(0,Boolean)
                Else
                    Return CType(curObj("HotSwappable"),Boolean)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsInstallDateNull() As Boolean
            Get
                ' Lets callers avoid relying on DateTime.MinValue as the marker for a missing
                ' install date.
                If (curObj("InstallDate") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("La propiedad InstallDate es un valor de fecha y hora que indica cuándo se instal"& _ 
            "ó el objeto. La falta de un valor no indica que el objeto no está instalado.")>  _
        Public ReadOnly Property InstallDate() As Date
            Get
                ' A missing date returns DateTime.MinValue; a present one must be a 25-character
                ' DMTF string, or ToDateTime throws ArgumentOutOfRangeException.
                If (curObj("InstallDate") Is Nothing) Then
                    Return System.DateTime.MinValue
                Else
                    Return ToDateTime(CType(curObj("InstallDate"),String))
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("El nombre de la organización responsable de producir el elemento físico. Esta pue"& _ 
            "de ser la entidad donde se compró el elemento, pero no es necesariamente verdadero"& _ 
            ". La información anterior está contenida en la propiedad Vendor de CIM_Product.")>  _
        Public ReadOnly Property Manufacturer() As String
            Get
                ' String getters do no conversion beyond CType, so an unexpected non-string WMI
                ' value would fail the cast rather than be formatted.
                Return CType(curObj("Manufacturer"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("Detalles adicionales relativos a la enumeración MediaType. Por ejemplo, si se es"& _ 
            "pecifica el valor 3 (""Cartucho QIC""), esta propiedad podría indicar si la cinta"& _ 
            " es de tipo ancho o de 1/4 de pulgada, si está formateada previamente, si es compa"& _ 
            "tible con Travan, etc."& _ 
            "")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property MediaDescription() As String
            Get
                Return CType(curObj("MediaDescription"),String)
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsMediaTypeNull() As Boolean
            Get
                ' Backs ShouldSerializeMediaType, which lets the converter treat the enum value
                ' returned below as absent.
                If (curObj("MediaType") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Especifica el tipo de medio físico, en forma de entero enumerado. La propiedad M"& _ 
            "ediaDescription se usa para proporcionar una definición más explícita del tipo de "& _ 
            "medio, si está formateado previamente, las características de compatibilidad, etc."& _ 
            "")>  _
        Public ReadOnly Property MediaType() As MediaTypeValues
            Get
                ' A missing media type is reported as NULL_ENUM_VALUE (67), the enum member that
                ' lies just past the last real code, 66.
                If (curObj("MediaType") Is Nothing) Then
                    Return CType(CType(67,MediaTypeValues),MediaTypeValues)
                Else
                    ' The raw integer is cast to the enum as it is, so a code with no named member
                    ' still comes through as its plain number.
                    Return CType(CType(curObj("MediaType"),MediaTypeValues),MediaTypeValues)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("El nombre por el que se suele conocer el elemento físico.")>  _
        Public ReadOnly Property Model() As String
            Get
                Return CType(curObj("Model"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("La propiedad Name define la etiqueta por la que se conoce el objeto. Cuando se in"& _ 
            "cluye en una subclase, la propiedad Name puede ser anulada como si se tratara de u"& _ 
            "na propiedad Key.")>  _
        Public ReadOnly Property Name() As String
            Get
                ' Returned as stored; the key used by this wrapper's constructors is Tag, not
                ' Name.
                Return CType(curObj("Name"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("OtherIdentifyingInfo captura datos adicionales, además de la información de la e"& _ 
            "tiqueta de inventario, que puede usarse para identificar un elemento físico. Como "& _ 
            "ejemplo, los datos del código de barras asociado con un elemento que también tiene"& _ 
            " una etiqueta de activo. Tenga en cuenta que si sólo hay disponibles datos de códi"& _ 
            "go de barras y únicamente se puede usar como una clave del elemento, esta propieda"& _ 
            "d debe ser NULL y los datos del código de barras deben usarse como la clave de la "& _ 
            "clase en la propiedad Tag.")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property OtherIdentifyingInfo() As String
            Get
                ' Returns Nothing when WMI holds no value, with no fallback text.
                Return CType(curObj("OtherIdentifyingInfo"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("El número de pieza asignado por el responsable de la organización de producir o f"& _ 
            "abricar el elemento físico.")>  _
        Public ReadOnly Property PartNumber() As String
            Get
                Return CType(curObj("PartNumber"),String)
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsPoweredOnNull() As Boolean
            Get
                ' Backs ShouldSerializePoweredOn, which the converter uses to blank an absent
                ' value.
                If (curObj("PoweredOn") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Valor de tipo booleano que indica que el elemento físico está conectado (TRUE) o "& _ 
            "desconectado (FALSE) actualmente.")>  _
        Public ReadOnly Property PoweredOn() As Boolean
            Get
                ' Absent reads as False, the same as a medium reported as not powered on, so
                ' IsPoweredOnNull must be checked to tell the two apart.
                If (curObj("PoweredOn") Is Nothing) Then
                    Return CType(0,Boolean)
                Else
                    Return CType(curObj("PoweredOn"),Boolean)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsRemovableNull() As Boolean
            Get
                ' Nothing means WMI gave no Removable value; the getter below hides this behind
                ' False.
                If (curObj("Removable") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Un componente físico es extraíble si está diseñado para extraerse e insertarse e"& _ 
            "n el contenedor físico donde normalmente se encuentra sin perjudicar la función d"& _ 
            "el paquete en general. Un paquete puede seguir siendo extraíble si se debe ""apa"& _ 
            "gar"" para poder llevar a cabo la extracción. Si puede estar ""encendido"" al ex"& _ 
            "traer el componente, el elemento es extraíble e intercambiable en caliente. Por ej"& _ 
            "emplo, un chip procesador actualizable es extraíble.")>  _
        Public ReadOnly Property Removable() As Boolean
            Get
                ' Falls back to False when absent, like the other Boolean properties.
                If (curObj("Removable") Is Nothing) Then
                    Return CType(0,Boolean)
                Else
                    Return CType(curObj("Removable"),Boolean)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsReplaceableNull() As Boolean
            Get
                ' Backs ShouldSerializeReplaceable and so decides whether Replaceable shows blank
                ' in a property grid.
                If (curObj("Replaceable") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Un componente físico es reemplazable si es posible reemplazar (FRU o actualizació"& _ 
            "n) el elemento con uno físicamente diferente. Por ejemplo, algunos equipos permite"& _ 
            "n actualizar el chip principal del procesador con otro con un reloj más rápido. En"& _ 
            " este caso, se dice que el procesador es reemplazable. Todos los componentes extra"& _ 
            "íbles son reemplazables de forma inherente.")>  _
        Public ReadOnly Property Replaceable() As Boolean
            Get
                ' A missing value and a stored False both read as False here.
                If (curObj("Replaceable") Is Nothing) Then
                    Return CType(0,Boolean)
                Else
                    Return CType(curObj("Replaceable"),Boolean)
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("La propiedad Serial number es un número de fabricante asignado para identificar "& _ 
            "los medios físicos.  "&Global.Microsoft.VisualBasic.ChrW(10)&"Ejemplo: WD-WM3493798728 p"& _ 
            "ara un número de disco de serie.")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property SerialNumber() As String
            Get
                Return CType(curObj("SerialNumber"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("El número de referencia de almacén para este elemento físico.")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property SKU() As String
            Get
                Return CType(curObj("SKU"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <DescriptionAttribute("La propiedad Status es una cadena que indica el estado actual del objeto. Se pued"& _ 
            "en definir diversos estados operativos y no operativos. Los estados operativos son"& _ 
            " ""OK"", ""Degraded"" y ""Pred Fail"". ""Pred Fail"" indica que quizá un elemento"& _ 
            " funcione correctamente pero que anticipe un error en el futuro cercano. Un ejempl"& _ 
            "o es un disco duro compatible con SMART. "& _ 
            "También se pueden especificar estados no operativos. Éstos son ""Error"", "& _ 
            """Starting"", ""Stopping"" y ""Service"". El último, ""Service"", se podría aplicar du"& _ 
            "rante la creación del espejo de un disco, la recarga de una lista de permisos de u"& _ 
            "suarios u otro trabajo administrativo. No todo este trabajo se realiza en línea y "& _ 
            "no obstante el elemento administrado no es ""OK"" ni se encuentra en uno de los otr"& _ 
            "os estados.")>  _
        Public ReadOnly Property Status() As String
            Get
                Return CType(curObj("Status"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("La propiedad Tag identifica únicamente los medios físicos en el sistema."&Global.Microsoft.VisualBasic.ChrW(10)&"Ejemplo"& _ 
            ": \\PHYSICALDRIVE0")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Tag() As String
            Get
                ' Tag is the key that ConstructPath writes into the path, so this value passed to
                ' the keyTag constructor rebuilds a path to the same instance.
                Return CType(curObj("Tag"),String)
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DescriptionAttribute("Una cadena que indica la versión del elemento físico.")>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property Version() As String
            Get
                Return CType(curObj("Version"),String)
            End Get
        End Property
        
        <BrowsableAttribute(false)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        Public ReadOnly Property IsWriteProtectOnNull() As Boolean
            Get
                ' Backs ShouldSerializeWriteProtectOn for the type converter's blank display of
                ' absent values.
                If (curObj("WriteProtectOn") Is Nothing) Then
                    Return true
                Else
                    Return false
                End If
            End Get
        End Property
        
        <BrowsableAttribute(true)>  _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)>  _
        <TypeConverterAttribute(GetType(WMIValueTypeConverter))>  _
        <DescriptionAttribute("Valor de tipo booleano que especifica si el medio está protegido actualmente cont"& _ 
            "ra escritura por algún tipo de mecanismo físico, como una etiqueta de protección "& _ 
            "en un disco.")>  _
        Public ReadOnly Property WriteProtectOn() As Boolean
            Get
                ' Absent reads as False, which is indistinguishable from a medium reported as not
                ' write protected unless IsWriteProtectOnNull is checked.
                If (curObj("WriteProtectOn") Is Nothing) Then
                    Return CType(0,Boolean)
                Else
                    Return CType(curObj("WriteProtectOn"),Boolean)
                End If
            End Get
        End Property
        
        Private Function CheckIfProperClass(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal OptionsParam As System.Management.ObjectGetOptions) As Boolean
            ' Fast path: a path whose class name matches needs no read from WMI. Otherwise a
            ' ManagementObject is built for the path and checked through its system properties.
            ' ManagementClassName is the fixed class name while curObj is unset, during
            ' construction, and the wrapped object's own class afterwards, in the Path setter.
            If ((Not (path) Is Nothing)  _
                        AndAlso (String.Compare(path.ClassName, Me.ManagementClassName, true, CultureInfo.InvariantCulture) = 0)) Then
                Return true
            Else
                Return CheckIfProperClass(New System.Management.ManagementObject(mgmtScope, path, OptionsParam))
            End If
        End Function
        
        Private Function CheckIfProperClass(ByVal theObj As System.Management.ManagementBaseObject) As Boolean
            ' Compares __CLASS case-insensitively under the invariant culture, so a differently
            ' cased class name still matches.
            If ((Not (theObj) Is Nothing)  _
                        AndAlso (String.Compare(CType(theObj("__CLASS"),String), Me.ManagementClassName, true, CultureInfo.InvariantCulture) = 0)) Then
                Return true
            Else
                ' __DERIVATION lists the object's ancestor classes, so an instance of a subclass
                ' that fails the __CLASS test is still accepted when Win32_PhysicalMedia appears
                ' anywhere in this array.
                Dim parentClassesArray As System.Array = CType(theObj("__DERIVATION"),System.Array)
                If (Not (parentClassesArray) Is Nothing) Then
                    Dim iCounter As Integer = 0
                    iCounter = 0
                    Do While (iCounter < parentClassesArray.Length)
                        If (String.Compare(CType(parentClassesArray.GetValue(iCounter),String), Me.ManagementClassName, true, CultureInfo.InvariantCulture) = 0) Then
                            Return true
                        End If
                        iCounter = (iCounter + 1)
                    Loop
                End If
            End If
            ' Reached when neither __CLASS nor any ancestor matches, or when the object has no
            ' __DERIVATION value at all.
            Return false
        End Function
        
        ''' <summary>
        ''' The component model finds ShouldSerialize&lt;Property&gt; methods by name through
        ''' reflection, private ones included. Returning False makes
        ''' PropertyDescriptor.ShouldSerializeValue report the value as absent, which
        ''' WMIValueTypeConverter then shows as an empty string.
        ''' </summary>
        Private Function ShouldSerializeCapacity() As Boolean
            If (Me.IsCapacityNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Lets the converter blank CleanerMedia when WMI gave no value, instead of showing the
        ''' getter's False.
        ''' </summary>
        Private Function ShouldSerializeCleanerMedia() As Boolean
            If (Me.IsCleanerMediaNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Same rule for HotSwappable, driven by IsHotSwappableNull.
        ''' </summary>
        Private Function ShouldSerializeHotSwappable() As Boolean
            If (Me.IsHotSwappableNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Parses a DMTF datetime of the form yyyymmddHHMMSS.mmmmmmsUUU, in which any field may be
        ''' asterisks to mean unspecified. An unspecified field keeps the matching component of
        ''' DateTime.MinValue, and the result is moved into the local time zone.
        ''' </summary>
        Public Shared Function ToDateTime(ByVal dmtfDate As String) As System.DateTime
            Dim initializer As System.DateTime = System.DateTime.MinValue
            Dim year As Integer = initializer.Year
            Dim month As Integer = initializer.Month
            Dim day As Integer = initializer.Day
            Dim hour As Integer = initializer.Hour
            Dim minute As Integer = initializer.Minute
            Dim second As Integer = initializer.Second
            Dim ticks As Long = 0
            Dim dmtf As String = dmtfDate
            Dim datetime As System.DateTime = System.DateTime.MinValue
            Dim tempString As String = String.Empty
            ' Null, empty and any length other than 25 are all rejected with
            ' ArgumentOutOfRangeException before any parsing.
            If (dmtf Is Nothing) Then
                Throw New System.ArgumentOutOfRangeException
            End If
            If (dmtf.Length = 0) Then
                Throw New System.ArgumentOutOfRangeException
            End If
            If (dmtf.Length <> 25) Then
                Throw New System.ArgumentOutOfRangeException
            End If
            Try 
                ' Fixed character offsets: 0–3 year, 4–5 month, 6–7 day, 8–9 hour, 10–11 minute,
                ' 12–13 second, 14 the dot (never checked), 15–20 microseconds, 21 the sign and
                ' 22–24 the offset in minutes.
                tempString = dmtf.Substring(0, 4)
                If (("****" <> tempString) = true) Then
                    year = Integer.Parse(tempString)
                End If
                tempString = dmtf.Substring(4, 2)
                If (("**" <> tempString) = true) Then
                    month = Integer.Parse(tempString)
                End If
                tempString = dmtf.Substring(6, 2)
                If (("**" <> tempString) = true) Then
                    day = Integer.Parse(tempString)
                End If
                tempString = dmtf.Substring(8, 2)
                If (("**" <> tempString) = true) Then
                    hour = Integer.Parse(tempString)
                End If
                tempString = dmtf.Substring(10, 2)
                If (("**" <> tempString) = true) Then
                    minute = Integer.Parse(tempString)
                End If
                tempString = dmtf.Substring(12, 2)
                If (("**" <> tempString) = true) Then
                    second = Integer.Parse(tempString)
                End If
                tempString = dmtf.Substring(15, 6)
                If (("******" <> tempString) = true) Then
                    ' Microseconds become ticks at 10 ticks each; for example, 123456 gives
                    ' 1234560 ticks, or 0.123456 seconds.
                    ticks = (Long.Parse(tempString) * 10)
                End If
                ' Integer.Parse accepts a leading sign, so a field such as "-1" parses and has to
                ' be rejected here.
                If ((((((((year < 0)  _
                            OrElse (month < 0))  _
                            OrElse (day < 0))  _
                            OrElse (hour < 0))  _
                            OrElse (minute < 0))  _
                            OrElse (minute < 0))  _
                            OrElse (second < 0))  _
                            OrElse (ticks < 0)) Then
                    Throw New System.ArgumentOutOfRangeException
                End If
            Catch e As System.Exception
                ' Any parse failure, including non-digit characters, is rethrown as
                ' ArgumentOutOfRangeException that keeps the original message.
                Throw New System.ArgumentOutOfRangeException(Nothing, e.Message)
            End Try
            ' Components that parse but are out of range, such as month 13, throw from the
            ' DateTime constructor here, outside the Try block.
            datetime = New System.DateTime(year, month, day, hour, minute, second, 0)
            datetime = datetime.AddTicks(ticks)
            ' The local UTC offset is taken for the parsed moment itself, so daylight saving is
            ' applied as it stood at that moment.
            Dim tempts As System.TimeSpan = System.TimeZone.CurrentTimeZone.GetUtcOffset(datetime)
            Dim utcOffset As Integer = 0
            Dim utcOffsetInMinutes As Integer = 0
            ' Converted to whole minutes so it can be compared with the string's offset; for
            ' example, a local offset of two hours gives 120.
            Dim tickOffset As Long = CType((tempts.Ticks / TimeSpan.TicksPerMinute),Long)
            tempString = dmtf.Substring(22, 3)
            ' When the offset digits are asterisks, the time is returned without adjustment, as if
            ' it were already local.
            If ((tempString = "***") = false) Then
                ' Reads the sign and the three digits together, so "+060" parses as 60 and "-300"
                ' as -300.
                tempString = dmtf.Substring(21, 4)
                Try 
                    utcOffset = Integer.Parse(tempString)
                Catch e As System.Exception
                    Throw New System.ArgumentOutOfRangeException(Nothing, e.Message)
                End Try
                ' Shifts the time from the string's zone to the local zone: a local offset of 120
                ' minus a string offset of 60 adds 60 minutes, turning 10:00 in the source zone
                ' into 11:00 local time.
                utcOffsetInMinutes = CType((tickOffset - utcOffset),Integer)
                datetime = datetime.AddMinutes(CType(utcOffsetInMinutes,Double))
            End If
            Return datetime
        End Function
        
        Public Shared Function ToDmtfDateTime(ByVal [date] As System.DateTime) As String
            Dim utcString As String = String.Empty
            ' The output uses the local UTC offset that applies at the given moment, in minutes.
            Dim tempts As System.TimeSpan = System.TimeZone.CurrentTimeZone.GetUtcOffset([date])
            Dim tickOffset As Long = CType((tempts.Ticks / TimeSpan.TicksPerMinute),Long)
            ' DMTF offsets have room for only three digits, so an offset larger than 999 minutes
            ' either way is replaced by converting the time to UTC and writing +000.
            If (Math.Abs(tickOffset) > 999) Then
                [date] = [date].ToUniversalTime
                utcString = "+000"
            Else
                If (tempts.Ticks >= 0) Then
                    ' Zero or positive offsets get a plus sign and are padded to three digits; for
                    ' example, 60 minutes becomes +060.
                    utcString = String.Concat("+", CType((tempts.Ticks / TimeSpan.TicksPerMinute),Long).ToString.PadLeft(3, "0"c))
                Else
                    ' For negative offsets the minus sign is dropped from the text, the digits are
                    ' padded, and the minus is put back, so -300 stays "-300" and -30 becomes
                    ' "-030".
                    Dim strTemp As String = tickOffset.ToString
                    utcString = String.Concat("-", strTemp.Substring(1, (strTemp.Length - 1)).PadLeft(3, "0"c))
                End If
            End If
            ' Each field is zero-padded to a fixed width, so the result always has 25 characters
            ' in the layout ToDateTime reads.
            Dim dmtfDateTime As String = [date].Year.ToString.PadLeft(4, "0"c)
            dmtfDateTime = (dmtfDateTime & [date].Month.ToString.PadLeft(2, "0"c))
            dmtfDateTime = (dmtfDateTime & [date].Day.ToString.PadLeft(2, "0"c))
            dmtfDateTime = (dmtfDateTime & [date].Hour.ToString.PadLeft(2, "0"c))
            dmtfDateTime = (dmtfDateTime & [date].Minute.ToString.PadLeft(2, "0"c))
            dmtfDateTime = (dmtfDateTime & [date].Second.ToString.PadLeft(2, "0"c))
            dmtfDateTime = (dmtfDateTime & ".")
            ' The same moment with the sub-second ticks removed; subtracting it isolates the
            ' fraction of a second.
            Dim initialDateTime As System.DateTime = New System.DateTime([date].Year, [date].Month, [date].Day, [date].Hour, [date].Minute, [date].Second, 0)
            ' Multiplying ticks by 1000 and dividing by ticks per millisecond gives microseconds:
            ' 1234567 leftover ticks become 123456.7, which CType rounds to 123457.
            Dim microsec As Long = CType((((([date].Ticks - initialDateTime.Ticks) _ 
                            * 1000) _ 
                            / TimeSpan.TicksPerMillisecond)),Long)
            Dim strMicrosec As String = microsec.ToString
            ' Rounding can reach seven digits just below a whole second, and only the first six
            ' are kept.
            If (strMicrosec.Length > 6) Then
                strMicrosec = strMicrosec.Substring(0, 6)
            End If
            dmtfDateTime = (dmtfDateTime & strMicrosec.PadLeft(6, "0"c))
            dmtfDateTime = (dmtfDateTime & utcString)
            Return dmtfDateTime
        End Function
        
        ''' <summary>
        ''' Lets the converter blank InstallDate when it is absent, rather than showing
        ''' DateTime.MinValue.
        ''' </summary>
        Private Function ShouldSerializeInstallDate() As Boolean
            If (Me.IsInstallDateNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Feeds the converter's absent-value test for MediaType, whose getter otherwise returns
        ''' NULL_ENUM_VALUE.
        ''' </summary>
        Private Function ShouldSerializeMediaType() As Boolean
            If (Me.IsMediaTypeNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Same rule for PoweredOn, based on IsPoweredOnNull.
        ''' </summary>
        Private Function ShouldSerializePoweredOn() As Boolean
            If (Me.IsPoweredOnNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Same rule for Removable, based on IsRemovableNull.
        ''' </summary>
        Private Function ShouldSerializeRemovable() As Boolean
            If (Me.IsRemovableNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Same rule for Replaceable, based on IsReplaceableNull.
        ''' </summary>
        Private Function ShouldSerializeReplaceable() As Boolean
            If (Me.IsReplaceableNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        ''' <summary>
        ''' Same rule for WriteProtectOn, based on IsWriteProtectOnNull.
        ''' </summary>
        Private Function ShouldSerializeWriteProtectOn() As Boolean
            If (Me.IsWriteProtectOnNull = false) Then
                Return true
            End If
            Return false
        End Function
        
        <BrowsableAttribute(true)>  _
        Public Sub CommitObject()
            ' Writes the bound object back to WMI with Put; embedded wrappers have no path to
            ' write to, so for them the call does nothing.
            If (isEmbedded = false) Then
                PrivateLateBoundObject.Put
            End If
        End Sub
        
        <BrowsableAttribute(true)>  _
        Public Sub CommitObject(ByVal putOptions As System.Management.PutOptions)
            If (isEmbedded = false) Then
                ' Same as above, but with caller-supplied PutOptions, for example to choose
                ' create-only or update-only behaviour.
                PrivateLateBoundObject.Put(putOptions)
            End If
        End Sub
        
        Private Sub Initialize()
            ' Shared setup that every constructor runs before any class check, so the defaults
            ' hold even when validation throws.
            AutoCommitProp = true
            isEmbedded = false
        End Sub
        
        Private Shared Function ConstructPath(ByVal keyTag As String) As String
            ' Builds a key path for the Tag key: keyTag DISK1 gives
            ' root\CimV2:Win32_PhysicalMedia.Tag="DISK1", with the key placed between double
            ' quotes exactly as given.
            Dim strPath As String = "root\CimV2:Win32_PhysicalMedia"
            strPath = (strPath & String.Concat(".Tag=", String.Concat("""", keyTag),""""))
            Return strPath
        End Function
        
        Private Sub InitializeObject(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            Initialize
            ' A Nothing path skips validation; otherwise the class must match, or an
            ' ArgumentException is thrown before any field is set.
            If ((Not (path) Is Nothing)  _
                        AndAlso (CheckIfProperClass(mgmtScope, path, getOptions) <> true)) Then
                Throw New System.ArgumentException("El nombre de clase no coincide.")
            End If
            ' A new ManagementObject is always created here, even when validation already built
            ' one for the same path, so the object used for validation is never kept.
            PrivateLateBoundObject = New System.Management.ManagementObject(mgmtScope, path, getOptions)
            PrivateSystemProperties = New ManagementSystemProperties(PrivateLateBoundObject)
            ' curObj aliases the bound object, so getters, commits and system properties all act
            ' on one instance.
            curObj = PrivateLateBoundObject
        End Sub
        
        Public Shared Function GetInstances() As PhysicalMediaCollection
            ' The overloads without a scope pass Nothing, so the full overload picks StaticScope
            ' or a default root\CimV2 scope.
            Return PhysicalMedia.GetInstances(CType(Nothing,System.Management.ManagementScope), CType(Nothing,String), CType(Nothing,String()))
        End Function
        
        Public Shared Function GetInstances(ByVal condition As String) As PhysicalMediaCollection
            Return PhysicalMedia.GetInstances(CType(Nothing,System.Management.ManagementScope), condition, CType(Nothing,String()))
        End Function
        
        Public Shared Function GetInstances(ByVal selectedProperties() As String) As PhysicalMediaCollection
            Return PhysicalMedia.GetInstances(CType(Nothing,System.Management.ManagementScope), CType(Nothing,String), selectedProperties)
        End Function
        
        Public Shared Function GetInstances(ByVal condition As String, ByVal selectedProperties() As String) As PhysicalMediaCollection
            Return PhysicalMedia.GetInstances(CType(Nothing,System.Management.ManagementScope), condition, selectedProperties)
        End Function
        
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal enumOptions As System.Management.EnumerationOptions) As PhysicalMediaCollection
            ' Scope resolution order: the explicit argument, then StaticScope, then a new scope
            ' for root\CimV2.
            If (mgmtScope Is Nothing) Then
                If (statMgmtScope Is Nothing) Then
                    mgmtScope = New System.Management.ManagementScope
                    mgmtScope.Path.NamespacePath = CreatedWmiNamespace
                Else
                    mgmtScope = statMgmtScope
                End If
            End If
            Dim pathObj As New System.Management.ManagementPath
            pathObj.ClassName = "Win32_PhysicalMedia"
            pathObj.NamespacePath = CreatedWmiNamespace
            ' Enumerates the class directly rather than through a query, so this overload offers
            ' no condition or property selection.
            Dim clsObject As New System.Management.ManagementClass(mgmtScope, pathObj, Nothing)
            If (enumOptions Is Nothing) Then
                enumOptions = New System.Management.EnumerationOptions
                ' EnsureLocatable asks WMI to return objects that carry path information such as
                ' __PATH, which the wrappers need for later commits or deletes.
                enumOptions.EnsureLocatable = true
            End If
            ' Options passed in by the caller are used exactly as given, whether or not they set
            ' EnsureLocatable.
            Return New PhysicalMediaCollection(clsObject.GetInstances(enumOptions))
        End Function
        
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal condition As String) As PhysicalMediaCollection
            Return PhysicalMedia.GetInstances(mgmtScope, condition, CType(Nothing,String()))
        End Function
        
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal selectedProperties() As String) As PhysicalMediaCollection
            Return PhysicalMedia.GetInstances(mgmtScope, CType(Nothing,String), selectedProperties)
        End Function
        
        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal condition As String, ByVal selectedProperties() As String) As PhysicalMediaCollection
            ' Same scope resolution as the enumeration overload: argument, then StaticScope, then
            ' a new root\CimV2 scope.
            If (mgmtScope Is Nothing) Then
                If (statMgmtScope Is Nothing) Then
                    mgmtScope = New System.Management.ManagementScope
                    mgmtScope.Path.NamespacePath = CreatedWmiNamespace
                Else
                    mgmtScope = statMgmtScope
                End If
            End If
            ' SelectQuery builds a WQL SELECT over Win32_PhysicalMedia, using condition as the
            ' WHERE clause and selectedProperties as the column list; Nothing for either leaves
            ' that part unrestricted.
            Dim objectSearcher As New System.Management.ManagementObjectSearcher(mgmtScope, New SelectQuery("Win32_PhysicalMedia", condition, selectedProperties))
            Dim enumOptions As New System.Management.EnumerationOptions
            ' Unlike the enumeration overload, this one always enforces EnsureLocatable and takes
            ' no caller options.
            enumOptions.EnsureLocatable = true
            objectSearcher.Options = enumOptions
            ' Results are wrapped only when read: each item taken through the collection becomes a
            ' new PhysicalMedia at that point.
            Return New PhysicalMediaCollection(objectSearcher.Get)
        End Function
        
        <BrowsableAttribute(true)>  _
        Public Shared Function CreateInstance() As PhysicalMedia
            Dim mgmtScope As System.Management.ManagementScope = Nothing
            ' No scope argument exists here, so only StaticScope or a new root\CimV2 scope can
            ' apply.
            If (statMgmtScope Is Nothing) Then
                mgmtScope = New System.Management.ManagementScope
                mgmtScope.Path.NamespacePath = CreatedWmiNamespace
            Else
                mgmtScope = statMgmtScope
            End If
            Dim mgmtPath As New System.Management.ManagementPath(CreatedClassName)
            Dim tmpMgmtClass As New System.Management.ManagementClass(mgmtScope, mgmtPath, Nothing)
            ' The class produces a new, unsaved instance, which binds to the ManagementObject
            ' constructor; the wrapper is therefore not embedded, and CommitObject's Put can store
            ' it.
            Return New PhysicalMedia(tmpMgmtClass.CreateInstance)
        End Function
        
        <BrowsableAttribute(true)>  _
        Public Sub Delete()
            ' Acts on the bound object, removing the WMI instance its path points to.
            PrivateLateBoundObject.Delete
        End Sub
        
        ''' <summary>
        ''' Adapts a ManagementObjectCollection to ICollection, turning items into PhysicalMedia
        ''' only as they are copied or enumerated.
        ''' </summary>
        Public Class PhysicalMediaCollection
            Implements System.Collections.ICollection
            
            Private privColObj As System.Management.ManagementObjectCollection
            
            Public Sub New(ByVal objCollection As System.Management.ManagementObjectCollection)
                MyBase.New
                privColObj = objCollection
            End Sub
            
            Public Overridable ReadOnly Property Count() As Integer Implements System.Collections.ICollection.Count
                Get
                    ' Forwards to the underlying WMI collection.
                    Return privColObj.Count
                End Get
            End Property
            
            Public Overridable ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
                Get
                    Return privColObj.IsSynchronized
                End Get
            End Property
            
            Public Overridable ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
                Get
                    ' Locking uses this wrapper object, not the underlying collection.
                    Return Me
                End Get
            End Property
            
            ''' <summary>
            ''' Copies the raw objects first and then replaces each slot it filled with a wrapper. The
            ''' array's element type must therefore accept both ManagementObject and PhysicalMedia,
            ''' as Object does.
            ''' </summary>
            Public Overridable Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo
                privColObj.CopyTo(array, index)
                Dim i As Integer = index
                ' Walks exactly the slots the raw copy filled, from index through index plus Count
                ' minus one, and replaces each one with a wrapper in place.
                Do While (i < index + privColObj.Count)
                    array.SetValue(New PhysicalMedia(CType(array.GetValue(i),System.Management.ManagementObject)), i)
                    i = (i + 1)
                Loop
            End Sub
            
            Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
                ' Each call gets a fresh enumerator over the underlying collection, wrapped so
                ' items come out as PhysicalMedia.
                Return New PhysicalMediaEnumerator(privColObj.GetEnumerator)
            End Function
            
            ''' <summary>
            ''' Forwards movement to the WMI enumerator and wraps the current item each time it is
            ''' read.
            ''' </summary>
            Public Class PhysicalMediaEnumerator
                Implements System.Collections.IEnumerator
                
                Private privObjEnum As System.Management.ManagementObjectCollection.ManagementObjectEnumerator
                
                Public Sub New(ByVal objEnum As System.Management.ManagementObjectCollection.ManagementObjectEnumerator)
                    MyBase.New
                    privObjEnum = objEnum
                End Sub
                
                Public Overridable ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
                    Get
                        ' Builds a new wrapper on every read, so two reads of Current give
                        ' different PhysicalMedia objects over the same ManagementObject.
                        Return New PhysicalMedia(CType(privObjEnum.Current,System.Management.ManagementObject))
                    End Get
                End Property
                
                Public Overridable Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
                    ' Position is kept entirely by the underlying enumerator.
                    Return privObjEnum.MoveNext
                End Function
                
                Public Overridable Sub Reset() Implements System.Collections.IEnumerator.Reset
                    ' Reset is passed straight to the WMI enumerator, which decides whether
                    ' rewinding is supported.
                    privObjEnum.Reset
                End Sub
            End Class
        End Class
        
        ''' <summary>
        ''' Type converter for the WMI properties that may be absent: it forwards everything to the
        ''' standard converter of the property type and changes only ConvertTo, so absent values
        ''' display as blank or NULL_ENUM_VALUE.
        ''' </summary>
        Public Class WMIValueTypeConverter
            Inherits System.ComponentModel.TypeConverter
            
            Private baseConverter As System.ComponentModel.TypeConverter
            
            Private baseType As System.Type
            
            Public Sub New(ByVal inBaseType As System.Type)
                MyBase.New
                ' The standard converter for the wrapped type does all the real conversion work;
                ' this class only decides when to bypass it.
                Me.baseConverter = System.ComponentModel.TypeDescriptor.GetConverter(inBaseType)
                Me.baseType = inBaseType
            End Sub
            
            ''' <summary>
            ''' This override and the ones that follow, up to ConvertTo, forward unchanged to the
            ''' base type's converter.
            ''' </summary>
            Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal srcType As System.Type) As Boolean
                Return baseConverter.CanConvertFrom(context, srcType)
            End Function
            
            Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
                Return baseConverter.CanConvertTo(context, destinationType)
            End Function
            
            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
                Return baseConverter.ConvertFrom(context, culture, value)
            End Function
            
            Public Overrides Function CreateInstance(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal dictionary As System.Collections.IDictionary) As Object
                Return baseConverter.CreateInstance(context, dictionary)
            End Function
            
            Public Overrides Function GetCreateInstanceSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetCreateInstanceSupported(context)
            End Function
            
            Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributeVar() As System.Attribute) As PropertyDescriptorCollection
                Return baseConverter.GetProperties(context, value, attributeVar)
            End Function
            
            Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetPropertiesSupported(context)
            End Function
            
            Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
                Return baseConverter.GetStandardValues(context)
            End Function
            
            Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetStandardValuesExclusive(context)
            End Function
            
            Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetStandardValuesSupported(context)
            End Function
            
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                ' Enum properties such as MediaType: a value already of the requested type passes
                ' through, and an absent value marked by ShouldSerialize becomes the text
                ' NULL_ENUM_VALUE.
                If (baseType.BaseType Is GetType(System.Enum)) Then
                    If (value.GetType Is destinationType) Then
                        Return value
                    End If
                    If (((value Is Nothing)  _
                                AndAlso (Not (context) Is Nothing))  _
                                AndAlso (context.PropertyDescriptor.ShouldSerializeValue(context.Instance) = false)) Then
                        Return "NULL_ENUM_VALUE"
                    End If
                    Return baseConverter.ConvertTo(context, culture, value, destinationType)
                End If
                ' Boolean properties: an absent value with a context shows as an empty string
                ' instead of False.
                If ((baseType Is GetType(Boolean))  _
                            AndAlso (baseType.BaseType Is GetType(System.ValueType))) Then
                    If (((value Is Nothing)  _
                                AndAlso (Not (context) Is Nothing))  _
                                AndAlso (context.PropertyDescriptor.ShouldSerializeValue(context.Instance) = false)) Then
                        Return ""
                    End If
                    Return baseConverter.ConvertTo(context, culture, value, destinationType)
                End If
                ' Any other type, such as the ULong Capacity or the Date InstallDate, shows as
                ' empty whenever the descriptor says not to serialize, whatever the value is; a
                ' missing Capacity therefore appears blank rather than 0.
                If ((Not (context) Is Nothing)  _
                            AndAlso (context.PropertyDescriptor.ShouldSerializeValue(context.Instance) = false)) Then
                    Return ""
                End If
                Return baseConverter.ConvertTo(context, culture, value, destinationType)
            End Function
        End Class
        
        ''' <summary>
        ''' Read-only view of the double-underscore WMI system properties of a single object, the
        ''' same object the owning wrapper reads from.
        ''' </summary>
        <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))>  _
        Public Class ManagementSystemProperties
            
            Private PrivateLateBoundObject As System.Management.ManagementBaseObject
            
            Public Sub New(ByVal ManagedObject As System.Management.ManagementBaseObject)
                MyBase.New
                ' Keeps a reference rather than a snapshot, so each getter reads the object's
                ' current value.
                PrivateLateBoundObject = ManagedObject
            End Sub
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property GENUS() As Integer
                Get
                    ' __GENUS is the WMI system value that distinguishes class objects from
                    ' instance objects.
                    Return CType(PrivateLateBoundObject("__GENUS"),Integer)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property [CLASS]() As String
                Get
                    ' Same value that ManagementClassName reads for the wrapper's class name.
                    Return CType(PrivateLateBoundObject("__CLASS"),String)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property SUPERCLASS() As String
                Get
                    Return CType(PrivateLateBoundObject("__SUPERCLASS"),String)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property DYNASTY() As String
                Get
                    Return CType(PrivateLateBoundObject("__DYNASTY"),String)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property RELPATH() As String
                Get
                    Return CType(PrivateLateBoundObject("__RELPATH"),String)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property PROPERTY_COUNT() As Integer
                Get
                    Return CType(PrivateLateBoundObject("__PROPERTY_COUNT"),Integer)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property DERIVATION() As String()
                Get
                    ' __DERIVATION is the ancestor list that CheckIfProperClass also searches; the
                    ' getter gives Nothing when it is absent.
                    Return CType(PrivateLateBoundObject("__DERIVATION"),String())
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property SERVER() As String
                Get
                    Return CType(PrivateLateBoundObject("__SERVER"),String)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property [NAMESPACE]() As String
                Get
                    Return CType(PrivateLateBoundObject("__NAMESPACE"),String)
                End Get
            End Property
            
            <BrowsableAttribute(true)>  _
            Public ReadOnly Property PATH() As String
                Get
                    ' __PATH holds the full object path, including server and namespace, whereas
                    ' RELPATH holds only the class and key part.
                    Return CType(PrivateLateBoundObject("__PATH"),String)
                End Get
            End Property
        End Class
        
        ''' <summary>
        ''' Integer codes of the MediaType property. The member names are localized labels, while
        ''' the numbers are what WMI stores, so comparisons against raw values must use the numbers.
        ''' </summary>
        Public Enum MediaTypeValues
            
            Desconocido = 0
            
            Otros = 1
            
            Cartucho_de_cinta = 2
            
            Cartucho_QIC = 3
            
            Cartucho_AIT = 4
            
            Cartucho_DTF = 5
            
            Cartucho_DAT = 6
            
            Cartucho_de_cinta_de_8_mm = 7
            
            Cartucho_de_cinta_de_19_mm = 8
            
            Cartucho_DLT = 9
            
            Cartucho_de_cinta_magnética_de_media_pulgada = 10
            
            Disco_de_cartucho = 11
            
            Disco_JAZ = 12
            
            Disco_ZIP = 13
            
            Disco_SyQuest = 14
            
            Disco_extraíble_Winchester = 15
            
            CD_ROM = 16
            
            CD_ROM_XA = 17
            
            CD_I = 18
            
            CD_grabable = 19
            
            WORM = 20
            
            Magneto_óptico = 21
            
            DVD = 22
            
            DVD_RW = 23
            
            DVD_RAM = 24
            
            DVD_ROM = 25
            
            DVD_Vídeo = 26
            
            Divx = 27
            
            Disquete = 28
            
            Disco_duro = 29
            
            Tarjeta_de_memoria = 30
            
            Copia_impresa = 31
            
            Haga_clic_en_el_disco = 32
            
            CD_RW = 33
            
            CD_DA = 34
            
            CD_ = 35
            
            DVD_grabable = 36
            
            DVD_RW0 = 37
            
            Audio_DVD = 38
            
            DVD_5 = 39
            
            DVD_9 = 40
            
            DVD_10 = 41
            
            DVD_18 = 42
            
            Reescribible_óptico_magnético = 43
            
            De_sólo_una_escritura_óptico_magnético = 44
            
            Reescribible_óptico_magnético_LIMDOW_ = 45
            
            Phase_Change_Write_Once = 46
            
            Phase_Change_Rewriteable = 47
            
            Phase_Change_Dual_Rewriteable = 48
            
            Ablative_Write_Once = 49
            
            Grabación_del_campo_más_cercano = 50
            
            MiniQic = 51
            
            Travan = 52
            
            Val_8mm_Metal_Particle = 53
            
            Val_8mm_Advanced_Metal_Evaporate = 54
            
            NCTP = 55
            
            LTO_Ultrium = 56
            
            LTO_Accelis = 57
            
            Cinta_de_9_pistas = 58
            
            Cinta_de_18_pistas = 59
            
            Cinta_de_36_pistas = 60
            
            Magstar_3590 = 61
            
            Magstar_MP = 62
            
            Cinta_D2 = 63
            
            Cinta_DST_pequeña = 64
            
            Cinta_DST_mediana = 65
            
            Cinta_DST_grande = 66
            
            ''' <summary>
            ''' Not one of the stored codes: the MediaType getter returns it when the property is
            ''' absent, and the converter writes the same name for absent enum values.
            ''' </summary>
            NULL_ENUM_VALUE = 67
        End Enum
    End Class
End Namespace
