Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Management

Namespace ROOT.CIMV2.Win32

    '''<summary>
    '''   Representa una unidad de disco duro.  Un Win32_DiskDrive representa una unidad física de disco en el sistema e incluye unidades conectadas mediante USB o IEEE 1394 (o Firewire). La mayoría de las propiedades de la unidad, con la notable excepción de Capacidades, se rellenan mediante las funciones E/S de disco 13h. Las funciones regulares Win32 (por ejemplo, GetDiskFreeSpace) se utilizan para capacidades. Las funciones Plug and Play (PnP) y el Administrador de configuraciones se usan para determinar información de registro.
    '''</summary>
    Public Class DiskDrive
        Inherits System.ComponentModel.Component

#Region "WMI ManagementSystemProperty Class Definition"

        ''' <summary>
        ''' Read-only view of the WMI system properties, the double-underscore names, of one object,
        ''' shown as an expandable node in a property grid. It reads the object it was given on
        ''' every access.
        ''' </summary>
        <TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> Public Class ManagementSystemProperties

            Private PrivateLateBoundObject As System.Management.ManagementBaseObject

            Public Sub New(ByVal ManagedObject As System.Management.ManagementBaseObject)
                MyBase.New()
                PrivateLateBoundObject = ManagedObject
            End Sub

            <Browsable(True)> Public ReadOnly Property GENUS() As Integer
                Get
                    Return CType(PrivateLateBoundObject("__GENUS"), Integer)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property [CLASS]() As String
                Get
                    Return CType(PrivateLateBoundObject("__CLASS"), String)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property SUPERCLASS() As String
                Get
                    Return CType(PrivateLateBoundObject("__SUPERCLASS"), String)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property DYNASTY() As String
                Get
                    Return CType(PrivateLateBoundObject("__DYNASTY"), String)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property RELPATH() As String
                Get
                    Return CType(PrivateLateBoundObject("__RELPATH"), String)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property PROPERTY_COUNT() As Integer
                Get
                    Return CType(PrivateLateBoundObject("__PROPERTY_COUNT"), Integer)
                End Get
            End Property
            ''' <summary>
            ''' __DERIVATION lists the ancestor classes. CheckIfProperClass reads the same property
            ''' to accept derived classes.
            ''' </summary>
            <Browsable(True)> Public ReadOnly Property DERIVATION() As String()
                Get
                    Return CType(PrivateLateBoundObject("__DERIVATION"), String())
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property SERVER() As String
                Get
                    Return CType(PrivateLateBoundObject("__SERVER"), String)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property [NAMESPACE]() As String
                Get
                    Return CType(PrivateLateBoundObject("__NAMESPACE"), String)
                End Get
            End Property
            <Browsable(True)> Public ReadOnly Property PATH() As String
                Get
                    Return CType(PrivateLateBoundObject("__PATH"), String)
                End Get
            End Property
        End Class

#End Region

#Region "WMI Base Property Value Type Converter Class Definition"

        ''' <summary>
        ''' Type converter attached to the nullable WMI properties of DiskDrive. It behaves like the
        ''' default converter of the wrapped type, but renders properties without a WMI value as
        ''' blank or as "NULL_ENUM_VALUE".
        ''' </summary>
        Public Class WMIValueTypeConverter
            Inherits TypeConverter

            Private baseConverter As System.ComponentModel.TypeConverter
            Private baseType As System.Type

            ''' <summary>
            ''' Wraps the stock converter of the property's declared type. Every member except
            ''' ConvertTo passes straight through to it.
            ''' </summary>
            Public Sub New(ByVal inBaseType As System.Type)
                MyBase.New()
                baseConverter = System.ComponentModel.TypeDescriptor.GetConverter(inBaseType)
                baseType = inBaseType
            End Sub

            Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal srcType As System.Type) As Boolean
                Return baseConverter.CanConvertFrom(context, srcType)
            End Function

            Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
                Return baseConverter.CanConvertTo(context, destinationType)
            End Function

            Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
                Return baseConverter.ConvertFrom(context, culture, value)
            End Function

            Public Overrides Function CreateInstance(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal dictionary As System.Collections.IDictionary) As Object
                Return baseConverter.CreateInstance(context, dictionary)
            End Function

            Public Overrides Function GetCreateInstanceSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetCreateInstanceSupported(context)
            End Function

            Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributeVar() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
                Return baseConverter.GetProperties(context, value, attributeVar)
            End Function

            Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetPropertiesSupported(context)
            End Function

            Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
                Return baseConverter.GetStandardValues(context)
            End Function

            Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetStandardValuesExclusive(context)
            End Function

            Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
                Return baseConverter.GetStandardValuesSupported(context)
            End Function

            ''' <summary>
            ''' Produces the text shown in a property grid. The getters turn a missing WMI value
            ''' into 0, False or a sentinel enum member. This method asks the property's
            ''' ShouldSerialize method whether a value really exists, and shows a placeholder when
            ''' it does not.
            ''' </summary>
            Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
                ' This is true only for enum types, whose base type is System.Enum.
                If baseType.BaseType Is GetType([Enum]) Then
                    ' An enum value already of the target type is handed back unchanged.
                    If value.GetType Is destinationType Then
                        Return value
                    End If

                    ' With a designer context and no stored WMI value, the grid shows the text
                    ' "NULL_ENUM_VALUE". That is the same name the sentinel members of the enums
                    ' carry.
                    If (value Is Nothing) AndAlso (Not context Is Nothing) Then
                        If Not context.PropertyDescriptor.ShouldSerializeValue(context.Instance) Then
                            Return "NULL_ENUM_VALUE"
                        End If
                    End If

                    Return baseConverter.ConvertTo(context, culture, value, destinationType)

                ElseIf (baseType Is GetType(Boolean)) AndAlso (baseType.BaseType Is GetType(System.ValueType)) Then
                    ' A Boolean value of Nothing with no stored WMI value shows as empty text. A
                    ' boxed False is converted normally.
                    If (value Is Nothing) AndAlso (Not context Is Nothing) Then
                        If Not context.PropertyDescriptor.ShouldSerializeValue(context.Instance) Then
                            Return ""
                        End If
                    End If

                    Return baseConverter.ConvertTo(context, culture, value, destinationType)
                Else
                    ' For every other type the check ignores value. A numeric property whose WMI
                    ' value is missing shows an empty cell, not the 0 its getter returns.
                    If (Not context Is Nothing) Then
                        If Not context.PropertyDescriptor.ShouldSerializeValue(context.Instance) Then
                            Return ""
                        End If
                    End If

                    Return baseConverter.ConvertTo(context, culture, value, destinationType)
                End If
            End Function
        End Class

#End Region

#Region "DiskDriveCollection ListBase Collection Enumerator for this managed object"

        ''' <summary>
        ''' Read-only view over a WMI result set that hands out each element as a DiskDrive. It
        ''' keeps the ManagementObjectCollection it was given and does not dispose it.
        ''' </summary>
        Public Class DiskDriveCollection
            Implements ICollection

            Private privColObj As System.Management.ManagementObjectCollection

            '''<summary>
            '''   Class constructor that takes in a collection of manageble objects.
            '''</summary>
            '''<param name='objCollection'>Un ManagementObjectCollection que contiene objetos ManagedObject (o objetos derivados de ManagedObject) que se enumerarán como una colección de objetos. Puede ser un resultado de una consulta o búsqueda realizadas mediante la clase ManagementObjectSearch o capturado mediante otras llamadas WMI.</param>
            Public Sub New(ByVal objCollection As System.Management.ManagementObjectCollection)
                MyBase.New()
                privColObj = objCollection
            End Sub

            Public Overridable ReadOnly Property Count() As Integer Implements ICollection.Count
                Get
                    Return privColObj.Count
                End Get
            End Property
            Public Overridable ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
                Get
                    Return privColObj.IsSynchronized
                End Get
            End Property
            ''' <summary>
            ''' The wrapper itself is the lock object, not the inner collection's SyncRoot.
            ''' </summary>
            Public Overridable ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
                Get
                    Return Me
                End Get
            End Property
            Public Overridable Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements ICollection.CopyTo
                ' Copies the raw ManagementObjects first, then overwrites each slot it filled with a
                ' DiskDrive. The array's element type must accept both, such as Object() or
                ' Component(); a DiskDrive() array fails on the first copy.
                privColObj.CopyTo(array, index)

                Dim nCtr As Integer

                For nCtr = index To index + privColObj.Count - 1
                    array.SetValue(New DiskDrive(CType(array.GetValue(nCtr), System.Management.ManagementObject)), nCtr)
                Next
            End Sub

            Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
                ' Each call wraps a fresh enumerator of the inner collection.
                Return New DiskDriveEnumerator(privColObj.GetEnumerator())
            End Function

            ''' <summary>
            ''' Enumerator that passes MoveNext and Reset to the WMI enumerator and wraps each
            ''' element only when it is read.
            ''' </summary>
            Public Class DiskDriveEnumerator
                Implements System.Collections.IEnumerator

                Private privObjEnum As System.Management.ManagementObjectCollection.ManagementObjectEnumerator

                Public Sub New(ByVal objEnum As System.Management.ManagementObjectCollection.ManagementObjectEnumerator)
                    MyBase.New()
                    privObjEnum = objEnum
                End Sub

                Public Overridable ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
                    Get
                        ' Every read of Current builds a new DiskDrive, so two reads at the same
                        ' position give two different wrappers over one ManagementObject. The
                        ' constructor's class check runs each time.
                        Return New DiskDrive(CType(privObjEnum.Current, System.Management.ManagementObject))
                    End Get
                End Property
                Public Overridable Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
                    Return privObjEnum.MoveNext()
                End Function
                Public Overridable Sub Reset() Implements System.Collections.IEnumerator.Reset
                    privObjEnum.Reset()
                End Sub
            End Class
        End Class

#End Region

#Region "Private variables for Property storage"
        '''<summary>
        '''   Contenedor de propiedades de sistema de la clase WMI administrada
        '''</summary>
        Private PrivateSystemProperties As DiskDrive.ManagementSystemProperties
        '''<summary>
        '''   Objeto Windows management que almacena la clase WMI administrada
        '''</summary>
        Private PrivateLateBoundObject As System.Management.ManagementObject

        '''<summary>
        '''   AutoCommit de la clase
        '''</summary>
        Private AutoCommitProp As Boolean

        '''<summary>
        '''   Objeto ManagementBaseObject de la Embedded WMI
        '''</summary>
        Private embeddedObj As System.Management.ManagementBaseObject
        '''<summary>
        '''   Objeto actualmente utilizado para representar las propiedades de WMI administradas.
        '''</summary>
        Private curObj As System.Management.ManagementBaseObject
        '''<summary>
        '''   Identificar a un objeto incrustado
        '''</summary>
        Private isEmbedded As Boolean
#End Region

#Region "Variables used for WMI Class Path information for this managed object"
        '''<summary>
        '''   Representa el espacio de nombres WMI que almacena la clase WMI administrada
        '''</summary>
        Private Shared CreatedWmiNamespace As String = "root\CimV2"

        '''<summary>
        '''   Representa el nombre de clase WMI para la creación de un objeto Windows management de esta clase
        '''</summary>
        Private Shared CreatedClassName As String = "Win32_DiskDrive"

        '''<summary>
        '''   Objeto de ámbito Windows management estático para los desplazamientos fuera de los objetos que no tengan un ámbito proporcionado.
        '''</summary>
        Private Shared statMgmtScope As System.Management.ManagementScope = Nothing
#End Region

#Region "Constructors and common reference initializer for all object constructors"
        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración <see cref=' DiskDrive '/> 
        '''</summary>
        Public Sub New()
            ' Without a path the ManagementObject is created unbound and the class check is
            ' skipped.
            InitializeObject(Nothing, Nothing, Nothing)
        End Sub

        Public Sub New(ByVal keyDeviceID As String)
            ' ConstructPath turns the key into a full object path. The class check passes on the
            ' class name alone, so a wrong key surfaces on the first property read, not here.
            InitializeObject(Nothing, New System.Management.ManagementPath(DiskDrive.ConstructPath(keyDeviceID)), Nothing)
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración de <see cref=' DiskDrive '/> 
        '''</summary>
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal keyDeviceID As String)
            InitializeObject(mgmtScope, New System.Management.ManagementPath(DiskDrive.ConstructPath(keyDeviceID)), Nothing)
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración de <see cref=' DiskDrive '/> 
        '''</summary>
        Public Sub New(ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            InitializeObject(Nothing, path, getOptions)
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración de <see cref=' DiskDrive '/> 
        '''</summary>
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath)
            InitializeObject(mgmtScope, path, Nothing)
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración de <see cref=' DiskDrive '/> 
        '''</summary>
        Public Sub New(ByVal path As System.Management.ManagementPath)
            InitializeObject(Nothing, path, Nothing)
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración de <see cref=' DiskDrive '/> 
        '''</summary>
        Public Sub New(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            InitializeObject(mgmtScope, path, getOptions)
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración desde un ManagementObject existente
        '''</summary>
        Public Sub New(ByVal theObject As System.Management.ManagementObject)
            ' Initialize runs first, so AutoCommit and isEmbedded have their defaults before the
            ' class check.
            Initialize()
            ' Accepts Win32_DiskDrive or any class derived from it. Anything else raises
            ' ArgumentException.
            If CheckIfProperClass(theObject) = True Then
                PrivateLateBoundObject = theObject
                ' The system-properties wrapper reads the same object, so both always see the same
                ' data.
                PrivateSystemProperties = New DiskDrive.ManagementSystemProperties(PrivateLateBoundObject)
                curObj = PrivateLateBoundObject
            Else
                Throw New ArgumentException("El nombre de clase no coincide.")
            End If
        End Sub

        '''<summary>
        '''   Inicializa un nuevo objeto de clase de administración desde un ManagementObject existente
        '''</summary>
        Public Sub New(ByVal theObject As System.Management.ManagementBaseObject)
            ' The compile-time overload choice decides which constructor runs. An argument typed
            ' ManagementBaseObject lands here even when it holds a ManagementObject, and the
            ' result is treated as embedded.
            Initialize()
            If CheckIfProperClass(theObject) = True Then
                embeddedObj = theObject
                PrivateSystemProperties = New DiskDrive.ManagementSystemProperties(theObject)
                curObj = embeddedObj
                ' From here on Scope and Path return Nothing and CommitObject does nothing. Reset
                ' and SetPowerState return 0 without calling WMI.
                isEmbedded = True
            Else
                Throw New ArgumentException("El nombre de clase no coincide.")
            End If
        End Sub
#End Region

#Region "Property accessors for WMI properties"

        '''<summary>
        '''   Espacio de nombres WMI en el que reside la clase WMI.
        '''</summary>
        <Browsable(True)> _
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property OriginatingNamespace() As String
            Get
                ' A constant; it does not follow the namespace of a scope passed in or set through
                ' StaticScope.
                Return "root\CimV2"
            End Get
        End Property

        '''<summary>
        '''   El nombre de la clase de gestión que se usa para enlazar el objeto
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         <Browsable(True)> _
         Public ReadOnly Property ManagementClassName() As String
            Get
                ' Starts from Win32_DiskDrive and switches to the bound object's __CLASS once
                ' there is an object with a class path. An instance of a derived class therefore
                ' reports the derived name. CheckIfProperClass compares against this value.
                Dim strRet As String = CreatedClassName
                If Not (curObj Is Nothing) Then
                    If Not (curObj.ClassPath Is Nothing) Then
                        strRet = CType(curObj("__CLASS"), String)
                        If ((strRet Is Nothing) OrElse (strRet Is String.Empty)) Then
                            strRet = CreatedClassName
                        End If
                    End If
                End If
                Return strRet
            End Get
        End Property

        '''<summary>
        '''   Contenedor de varias propiedades WMI de sistema accesibles públicamente desde este objeto de Windows management administrado
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         <Browsable(True)> _
         Public ReadOnly Property SystemProperties() As DiskDrive.ManagementSystemProperties
            Get
                Return PrivateSystemProperties
            End Get
        End Property

        '''<summary>
        '''   Objeto Windows management administrado sobre la que se realiza la invocación
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         <Browsable(False)> _
         Public ReadOnly Property LateBoundObject() As System.Management.ManagementBaseObject
            Get
                ' The embedded object or the bound ManagementObject. Use it to read WMI properties
                ' this class does not wrap.
                Return curObj
            End Get
        End Property

        '''<summary>
        '''   Objeto de ámbito Windows management en el que reside la clase WMI.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         <Browsable(True)> _
         Public Property Scope() As System.Management.ManagementScope
            Get
                ' Embedded objects have no scope: the getter returns Nothing and the setter is
                ' ignored without error.
                If (isEmbedded = False) Then
                    Return PrivateLateBoundObject.Scope
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal Value As System.Management.ManagementScope)
                If (isEmbedded = False) Then
                    PrivateLateBoundObject.Scope = Value
                End If
            End Set
        End Property

        '''<summary>
        '''   Utilidad para determinar si automáticamente comprometer (guardar las propiedades del objeto administrado en WMI
        '''   cada vez que una propiedad se establece. <see cref='System.Management.ManagementBaseObject.Put()'/>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         <Browsable(False)> _
         Public Property AutoCommit() As Boolean
            Get
                Return AutoCommitProp
            End Get
            Set(ByVal Value As Boolean)
                AutoCommitProp = Value
            End Set
        End Property

        '''<summary>
        '''   Ruta usada p ara obtener acceso al objeto administrado de WMI
        '''</summary>
        <Browsable(True)> _
         Public Property Path() As System.Management.ManagementPath
            Get
                If (isEmbedded = False) Then
                    ' Nothing for embedded objects, which are not tied to a path.
                    Return PrivateLateBoundObject.Path
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal Value As System.Management.ManagementPath)
                If (isEmbedded = False) Then
                    ' The new path is checked against ManagementClassName, which by now is the
                    ' current object's class. A path whose class name does not match outright is
                    ' bound through WMI to read its __CLASS, so this check can query the service
                    ' and raise its errors.
                    If (CheckIfProperClass(Nothing, Value, Nothing) <> True) Then
                        Throw New ArgumentException("El nombre de clase no coincide.")
                    End If
                    PrivateLateBoundObject.Path = Value
                End If
            End Set
        End Property

        '''<summary>
        '''   Objeto de ámbito Windows management estático en el que reside la clase WMI
        '''   para desplazamientos sin un objeto de ámbito.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         <Browsable(True)> _
         Public Shared Property StaticScope() As System.Management.ManagementScope
            Get
                ' Shared across all instances and threads. GetInstances and CreateInstance use it
                ' when no scope is passed. The constructors pass their own scope argument and
                ' never read it.
                Return statMgmtScope
            End Get
            Set(ByVal Value As System.Management.ManagementScope)
                statMgmtScope = Value
            End Set
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Availability '/> debe serializarse
        '''</summary>
        <Browsable(False)> _
         <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         Public ReadOnly Property IsAvailabilityNull() As Boolean
            Get
                ' True when WMI returned no value. The numeric getters return 0 in that case, so
                ' the Is...Null properties are the only way to tell a missing value from a real 0.
                If curObj("Availability") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   <para>La disponibilidad y estado del dispositivo.</para>
        '''   <para>Valores: &quot;Otros&quot; (1), &quot;Desconocido&quot; (2), &quot;Funcionar - Energía completa&quot; (3), &quot;Advertencia&quot; (4), &quot;En prueba&quot; (5), &quot;No aplicable&quot; (6), &quot;Apagado&quot; (7), &quot;Sin conexión a la red&quot; (8), &quot;Inactivo&quot; (9), &quot;Disminución de nivel&quot; (10), &quot;No instalado&quot; (11), &quot;Error de instalación&quot; (12), &quot;Ahorro de energía - desconocido&quot; (13), &quot;Ahorro de energía - modo de bajo consumo&quot; (14), &quot;Ahorro de energía - En espera&quot; (15), &quot;Ciclo de energía&quot; (16), &quot;Ahorro de energía - Advertencia&quot; (17), &quot;Pausado&quot; (18), &quot;No está listo&quot; (19), &quot;No configurado&quot; (20) y &quot;Bloqueado&quot; (21)</para>
        '''</summary>
        Public Enum AvailabilityValues
            Otros = 1
            Desconocido = 2
            Funcionar_Energía_completa = 3
            Advertencia = 4
            En_prueba = 5
            No_aplicable = 6
            Apagado = 7
            Sin_conexión_a_la_red = 8
            Inactivo = 9
            Disminución_de_nivel = 10
            No_instalado = 11
            Error_de_instalación = 12
            Ahorro_de_energía_desconocido = 13
            Ahorro_de_energía_modo_de_bajo_consumo = 14
            Ahorro_de_energía_suspensión = 15
            Ciclo_de_energía = 16
            Ahorro_de_energía_advertencia = 17
            Pausado = 18
            No_está_listo = 19
            No_configurado = 20
            Quiesced = 21
            ''' <summary>
            ''' 0 is not among the WMI availability codes, so it marks a missing value; the getter
            ''' returns it when the property is null.
            ''' </summary>
            NULL_ENUM_VALUE = 0
        End Enum

        '''<summary>
        '''   <para>La propiedad disponibilidad, indica que el dispositivo está en funcionamiento y tiene energía total (valor=3), o se encuentra en un estado de aviso (4), prueba (5), degradado (10) o ahorro de energía (valores 13-15 y 17). En relación con los estados de ahorro de energía, éstos se definen como sigue: Valor 13 (&quot;Power Save - Unknown&quot;) indica que se sabe que el dispositivo está en un modo de ahorro de energía, pero se desconoce su estado exacto en este modo; 14 (&quot;Power Save - Low Power Mode&quot;) indica que el dispositivo está en un estado de  ahorro de energía, pero sigue funcionando y puede exhibir una baja de rendimiento;  15 (&quot;Power Save - Standby&quot;) describe que el sistema no está en funcionamiento, pero que se podría poner en operación &quot;rápidamente&quot;; y valor 17 (&quot;Power Save - Warning&quot;) indica que el equipo está en un estado de aviso, aunque está también en modo de ahorro de energía.</para>
        '''</summary>
        <TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La disponibilidad y estado del dispositivo. Por ejemplo, la propiedad disponibilidad, indica que el dispositivo está en funcionamiento y tiene energía total (valor=3), o se encuentra en un estado de aviso (4), prueba (5), degradado (10) o ahorro de energía (valores 13-15 y 17). En relación con los estados de ahorro de energía, éstos se definen como sigue: Valor 13 (""Power Save - Unknown"") indica que se sabe que el dispositivo está en un modo de ahorro de energía, pero se desconoce su estado exacto en este modo; 14 (""Power Save - Low Power Mode"") indica que el dispositivo está en un estado de  ahorro de energía, pero sigue funcionando y puede exhibir una baja de rendimiento;  15 (""Power Save - Standby"") describe que el sistema no está en funcionamiento, pero que se podría poner en operación ""rápidamente""; y valor 17 (""Power Save - Warning"") indica que el equipo está en un estado de aviso, aunque está también en modo de ahorro de energía."), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
         Browsable(True)> _
        Public ReadOnly Property Availability() As AvailabilityValues
            Get
                If curObj("Availability") Is Nothing Then
                    ' A missing value becomes 0, that is NULL_ENUM_VALUE.
                    Return CType(System.Convert.ToInt32(0), AvailabilityValues)
                Else
                    ' Convert.ToInt32 takes whatever integral type WMI boxes. A code outside the
                    ' enum is kept as its bare number rather than rejected.
                    Return CType(System.Convert.ToInt32(curObj("Availability")), AvailabilityValues)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' BytesPerSector '/> debe serializarse
        '''</summary>
        <Browsable(False)> _
         <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
         Public ReadOnly Property IsBytesPerSectorNull() As Boolean
            Get
                If curObj("BytesPerSector") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad BytesPerSector indica el número de bytes de cada sector para la unidad física de disco.
        '''   <para>Ejemplo: 512</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad BytesPerSector indica el número de bytes de cada sector para la unidad física de disco." & vbLf & "Ejemplo: 512"), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property BytesPerSector() As UInteger
            Get
                If curObj("BytesPerSector") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("BytesPerSector"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Capacidades del dispositivo de accesoa medios.
        '''   <para>Valores: &quot;Desconocido&quot; (0), &quot;Otros&quot; (1), &quot;Acceso secuencial&quot; (2), &quot;Acceso aleatorio&quot; (3), &quot;Permite escritura&quot; (4), &quot;Cifrado&quot; (5), &quot;Comprimir&quot; (6), &quot;Acepta medios extraíbles&quot; (7), &quot;Limpieza manual&quot; (8), &quot;Limpieza automática&quot; (9), &quot;Notificación de SMART&quot; (10), &quot;Admite medios de doble cara&quot; (11) y &quot;Predismount Eject Not Required&quot; (12)</para>
        '''</summary>
        Public Enum CapabilitiesValues
            Desconocido = 0
            Otros = 1
            Acceso_secuencial = 2
            Acceso_aleatorio = 3
            Permite_escritura = 4
            Cifrado = 5
            Compresión = 6
            Acepta_medios_extraíbles = 7
            Limpieza_manual = 8
            Limpieza_automática = 9
            Notificación_de_SMART = 10
            Acepta_medios_de_doble_cara = 11
            No_se_requiere_expulsión_previa_al_desmontaje = 12
            ''' <summary>
            ''' Placed after the last defined capability, 12, because 0 already means Desconocido.
            ''' The Capabilities getter never produces it.
            ''' </summary>
            NULL_ENUM_VALUE = 13
        End Enum

        '''<summary>
        '''   Capacidades del dispositivo de accesoa medios. Por ejemplo, el dispositivo puede ser compatible con &quot;Random Access&quot;, medios extraíbles y &quot;Automatic Cleaning&quot;. En este caso, los valores 3, 7 y 9 se escribirán en la matriz. 
        '''   <para>Varios de los valores enumerados requeridos necesitan alguna explicación: 1) Valor 11, Supports Dual Sided Media, distingue entre un dispositivo al que se puede obtener acceso por los dos lados del medio de doble lado y, un dispositivo que lee sólo un lado y requiere que se de la vuelta al medio; y, 2) Valor 12, Predismount Eject Not Required, indica que el medio no tiene que ser expulsado explícitamente del dispositivo antes de que un PickerElement obtenga acceso a él.</para>
        '''   <para>Valores: &quot;Desconocido&quot; (0), &quot;Otros&quot; (1), &quot;Acceso secuencial&quot; (2), &quot;Acceso aleatorio&quot; (3), &quot;Permite escritura&quot; (4), &quot;Cifrado&quot; (5), &quot;Comprimir&quot; (6), &quot;Acepta medios extraíbles&quot; (7), &quot;Limpieza manual&quot; (8), &quot;Limpieza automática&quot; (9), &quot;Notificación de SMART&quot; (10), &quot;Admite medios de doble cara&quot; (11) y &quot;Predismount Eject Not Required&quot; (12)</para>
        '''</summary>
        <Description("Capacidades del dispositivo de accesoa medios. Por ejemplo, el dispositivo puede ser compatible con ""Random Access"", medios extraíbles y ""Automatic Cleaning"". En este caso, los valores 3, 7 y 9 se escribirán en la matriz. " & vbLf & "Varios de los valores enumerados requeridos necesitan alguna explicación: 1) Valor 11, Supports Dual Sided Media, distingue entre un dispositivo al que se puede obtener acceso por los dos lados del medio de doble lado y, un dispositivo que lee sólo un lado y requiere que se de la vuelta al medio; y, 2) Valor 12, Predismount Eject Not Required, indica que el medio no tiene que ser expulsado explícitamente del dispositivo antes de que un PickerElement obtenga acceso a él."), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
         Browsable(True)> _
        Public ReadOnly Property Capabilities() As CapabilitiesValues()
            Get
                Dim arrEnumVals As System.Array = CType(curObj("Capabilities"), System.Array)
                Dim counter As Integer = 0
                ' Sized from the WMI array: n values give upper bound n - 1. An empty WMI array
                ' yields an empty result, and no value yields Nothing.
                If arrEnumVals Is Nothing Then Return Nothing
                Dim arrEnumNames(arrEnumVals.Length - 1) As DiskDrive.CapabilitiesValues
                For counter = 0 To arrEnumVals.Length - 1
                    ' Each element is converted to Integer and then cast, so any number, defined
                    ' in the enum or not, is kept in its original position.
                    arrEnumNames(counter) = CType(System.Convert.ToInt32(arrEnumVals.GetValue(counter)), CapabilitiesValues)
                Next
                Return arrEnumNames
            End Get
        End Property

        '''<summary>
        '''   Una matriz de cadenas de forma libre proporcionando  explicaciones más detalladas para cualquiera de las  características de dispositivo de acceso indicadas en la matriz de capacidades. Nota, cada entrada a esta matriz está relacionada con la entrada en la matriz de capacidades ubicada en el mismo índice.
        '''</summary>
        <Description("Una matriz de cadenas de forma libre proporcionando  explicaciones más detalladas para cualquiera de las  características de dispositivo de acceso indicadas en la matriz de capacidades. Nota, cada entrada a esta matriz está relacionada con la entrada en la matriz de capacidades ubicada en el mismo índice."), _
         Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property CapabilityDescriptions() As String()
            Get
                Return CType(curObj("CapabilityDescriptions"), String())
            End Get
        End Property

        '''<summary>
        '''   La propiedad Caption es una descripción textual breve (cadena de una línea) del objeto.
        '''</summary>
        <Browsable(True), _
         Description("La propiedad Caption es una descripción textual breve (cadena de una línea) del objeto."), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Caption() As String
            Get
                Return CType(curObj("Caption"), String)
            End Get
        End Property

        '''<summary>
        '''   Una cadena de formato libre indicando el algoritmo o herramienta que el dispositivo utiliza para admitir la compresión. Si no se puede o no se desea describir  la combinación (puede que no se conozca), se recomienda usar las siguientes palabras: &quot;Unknown&quot; para representar que no se conoce si el dispositivo es compatible con las capacidades de compresión o no,  &quot;Compressed&quot; para representar que el dispositivo es compatible con las capacidades de compresión pero que su combinación de compresión no sea conocida o no revelada, y &quot;Not compressed&quot; para representar que el dispositivo no es compatible con las capacidades de compresión.
        '''</summary>
        <Description("Una cadena de formato libre indicando el algoritmo o herramienta que el dispositivo utiliza para admitir la compresión. Si no se puede o no se desea describir  la combinación (puede que no se conozca), se recomienda usar las siguientes palabras: ""Unknown"" para representar que no se conoce si el dispositivo es compatible con las capacidades de compresión o no,  ""Compressed"" para representar que el dispositivo es compatible con las capacidades de compresión pero que su combinación de compresión no sea conocida o no revelada, y ""Not compressed"" para representar que el dispositivo no es compatible con las capacidades de compresión."), _
         Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property CompressionMethod() As String
            Get
                Return CType(curObj("CompressionMethod"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' ConfigManagerErrorCode '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsConfigManagerErrorCodeNull() As Boolean
            Get
                If curObj("ConfigManagerErrorCode") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   <para>Indica el código de error del Administrador de configuraciones de Win32.</para>
        '''   <para>Valores: &quot;Este dispositivo funciona correctamente.&quot; (0), &quot;El dispositivo no está configurado correctamente.&quot; (1), &quot;Windows no puede cargar el controlador para este dispositivo.&quot; (2), &quot;El controlador de este dispositivo podría estar dañado o es posible que su sistema tenga poca memoria u otros recursos.&quot; (3), &quot;Este dispositivo no funciona correctamente. Podría estar dañado uno de sus controladores o el Registro.&quot; (4), &quot;El controlador de este dispositivo necesita un recurso que Windows no puede administrar.&quot; (5), &quot;La configuración de inicio de este dispositivo está en conflicto con otros dispositivos.&quot; (6), &quot;No se puede filtrar.&quot; (7), &quot;Falta el controlador del dispositivo.&quot; (8), &quot;Este dispositivo no funciona correctamente porque el firmware de control reporta incorrectamente los recursos del dispositivo.&quot; (9), &quot;No puede iniciar este dispositivo.&quot; (10), &quot;Error de este dispositivo.&quot; (11), &quot;Este dispositivo no encuentra suficientes recursos libres que pueda usar.&quot; (12), &quot;Windows no puede comprobar los recursos de este dispositivo.&quot; (13), &quot;El dispositivo no puede funcionar correctamente hasta que reinicie su equipo.&quot; (14), &quot;Este dispositivo no funciona correctamente porque quizá existe un problema de reenumeración.&quot; (15), &quot;Windows no puede identificar todos los recursos que usa este dispositivo.&quot; (16), &quot;Este dispositivo está solicitando un tipo de recurso desconocido.&quot; (17), &quot;Reinstalar los controladores de este dispositivo.&quot; (18), &quot;Error al usar el cargador VxD.&quot; (19), &quot;Su Registro podría estar dañado.&quot; (20), &quot;Error del sistema: pruebe a cambiar el controlador de este dispositivo. Si eso no funciona, consulte la documentación del hardware. Windows quitará este dispositivo.&quot; (21), &quot;Este dispositivo está desactivado.&quot; (22), &quot;Error del sistema: pruebe a cambiar el controlador de este dispositivo. Si eso no funciona, consulte la documentación del hardware.&quot; (23), &quot;Este dispositivo no está presente, no funciona correctamente o no tiene todos sus controladores instalados.&quot; (24), &quot;Windows sigue configurando este dispositivo.&quot; (25), &quot;Windows sigue configurando este dispositivo.&quot; (26), &quot;Este dispositivo no tiene una configuración de registro válida.&quot; (27), &quot;Los controladores de este dispositivo no están instalados.&quot; (28), &quot;Este dispositivo está deshabilitado porque su firmware no le proporcionó los recursos requeridos.&quot; (29), &quot;Este dispositivo utiliza un recurso de petición de interrupción (IRQ) que usa otro dispositivo.&quot; (30) y &quot;Este dispositivo no funciona correctamente porque Windows no puede cargar los controladores requeridos para este dispositivo.&quot; (31)</para>
        '''</summary>
        Public Enum ConfigManagerErrorCodeValues
            Este_dispositivo_funciona_correctamente_ = 0
            El_dispositivo_no_está_configurado_correctamente_ = 1
            Windows_no_puede_cargar_el_controlador_para_este_dispositivo_ = 2
            El_controlador_de_este_dispositivo_podría_estar_dañado_o_es_posible_que_su_sistema_tenga_poca_memoria_u_otros_recursos_ = 3
            Este_dispositivo_no_funciona_correctamente_Podría_estar_dañado_uno_de_sus_controladores_o_el_Registro_ = 4
            El_controlador_de_este_dispositivo_necesita_un_recurso_que_Windows_no_puede_administrar_ = 5
            La_configuración_de_inicio_de_este_dispositivo_está_en_conflicto_con_otros_dispositivos_ = 6
            No_se_puede_filtrar_ = 7
            Falta_el_controlador_del_dispositivo_ = 8
            Este_dispositivo_no_funciona_correctamente_porque_el_firmware_de_control_reporta_incorrectamente_los_recursos_del_dispositivo_ = 9
            No_puede_iniciar_este_dispositivo_ = 10
            Error_de_este_dispositivo_ = 11
            Este_dispositivo_no_encuentra_suficientes_recursos_libres_que_pueda_usar_ = 12
            Windows_no_puede_comprobar_los_recursos_de_este_dispositivo_ = 13
            El_dispositivo_no_puede_funcionar_correctamente_hasta_que_reinicie_su_equipo_ = 14
            Este_dispositivo_no_funciona_correctamente_porque_quizá_existe_un_problema_de_reenumeración_ = 15
            Windows_no_puede_identificar_todos_los_recursos_que_usa_este_dispositivo_ = 16
            Este_dispositivo_está_solicitando_un_tipo_de_recurso_desconocido_ = 17
            Reinstalar_los_controladores_de_este_dispositivo_ = 18
            Error_al_usar_el_cargador_VxD_ = 19
            Su_Registro_podría_estar_dañado_ = 20
            Error_del_sistema_pruebe_a_cambiar_el_controlador_de_este_dispositivo_Si_eso_no_funciona_consulte_la_documentación_del_hardware_Windows_quitará_este_dispositivo_ = 21
            Este_dispositivo_está_desactivado_ = 22
            Error_del_sistema_pruebe_a_cambiar_el_controlador_de_este_dispositivo_Si_eso_no_funciona_consulte_la_documentación_del_hardware_ = 23
            Este_dispositivo_no_está_presente_no_funciona_correctamente_o_no_tiene_todos_sus_controladores_instalados_ = 24
            Windows_sigue_configurando_este_dispositivo_ = 25
            ''' <summary>
            ''' Codes 25 and 26 carry the same text, so the second member needs the trailing 0 to
            ''' keep names unique. Compare these two by number, not by name.
            ''' </summary>
            Windows_sigue_configurando_este_dispositivo_0 = 26
            Este_dispositivo_no_tiene_una_configuración_de_registro_válida_ = 27
            Los_controladores_de_este_dispositivo_no_están_instalados_ = 28
            Este_dispositivo_está_deshabilitado_porque_su_firmware_no_le_proporcionó_los_recursos_requeridos_ = 29
            Este_dispositivo_utiliza_un_recurso_de_petición_de_interrupción_IRQ_que_usa_otro_dispositivo_ = 30
            Este_dispositivo_no_funciona_correctamente_porque_Windows_no_puede_cargar_los_controladores_requeridos_para_este_dispositivo_ = 31
            ''' <summary>
            ''' 32 sits just past the highest code because 0 is a real result meaning the device
            ''' works.
            ''' </summary>
            NULL_ENUM_VALUE = 32
        End Enum

        '''<summary>
        '''   Indica el código de error del Administrador de configuraciones de Win32. Los valores siguientes pueden ser devueltos: 
        '''   <para>0	Este dispositivo funciona correctamente. </para>
        '''   <para>1	Este dispositivo no está configurado correctamente. </para>
        '''   <para>2	Windows no puede cargar el controlador para este dispositivo. </para>
        '''   <para>3	El controlador de este dispositivo puede estar dañado o le falta memoria o recursos a su sistema. </para>
        '''   <para>4	Este dispositivo no funciona correctamente. Uno de sus controladores o el Registro pueden estar dañados. </para>
        '''   <para>5	El controlador de este dispositivo necesita un recurso que Windows no puede administrar. </para>
        '''   <para>6	La configuración de inicio de este dispositivo entra en conflicto con otros dispositivos. </para>
        '''   <para>7	No se puede filtrar. </para>
        '''   <para>8	Falta el cargador de controlador del dispositivo. </para>
        '''   <para>9	Este dispositivo no funciona correctamente porque el firmware de control está informando incorrectamente acerca de los recursos del dispositivo. </para>
        '''   <para>10	El dispositivo no puede se iniciar. </para>
        '''   <para>11	Error en el dispositivo. </para>
        '''   <para>12	Este dispositivo no puede encontrar recursos libres suficientes para utilizar. </para>
        '''   <para>13	Windows no puede comprobar los recursos de este dispositivo. </para>
        '''   <para>14	Este dispositivo no funcionará correctamente hasta que reinicie su equipo. </para>
        '''   <para>15	Este dispositivo no funciona correctamente porque hay un posible problema de enumeración. </para>
        '''   <para>16	Windows no puede identificar todos los recursos que utiliza este dispositivo. </para>
        '''   <para>17	Este dispositivo está solicitando un tipo de recurso desconocido. </para>
        '''   <para>18	Vuelva a instalar los controladores de este dispositivo </para>
        '''   <para>19	Su registro debe estar dañado. </para>
        '''   <para>20	Error al utilizar el cargador VxD. </para>
        '''   <para>21	Error del sistema: intente cambiar el controlador de este dispositivo. Si esto no funciona, consulte la documentación de hardware. Windows está quitando este dispositivo. </para>
        '''   <para>22	Este dispositivo está deshabilitado. </para>
        '''   <para>23	Error del sistema: intente cambiar el controlador de este dispositivo. Si esto no funciona, consulte la documentación de hardware. </para>
        '''   <para>24	Este dispositivo no está presente, no funciona correctamente o no tiene todos los controladores instalados. </para>
        '''   <para>25	Windows aún está instalando este dispositivo. </para>
        '''   <para>26	Windows aún está instalando este dispositivo. </para>
        '''   <para>27	Este dispositivo no tiene una configuración de registro válida. </para>
        '''   <para>28	Los controladores de este dispositivo no están instalados. </para>
        '''   <para>29	Este dispositivo está deshabilitado porque el firmware no proporcionó los recursos requeridos. </para>
        '''   <para>30	Este dispositivo está utilizando una recurso de solicitud de interrupción (IRQ) que ya está utilizando otro dispositivo. </para>
        '''   <para>31	Este dispositivo no funciona correctamente porque Windows no puede cargar los controladores requeridos.</para>
        '''</summary>
        <Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
         Description("Indica el código de error del Administrador de configuraciones de Win32. Los valores siguientes pueden ser devueltos: " & vbLf & "0	Este dispositivo funciona correctamente. " & vbLf & "1	Este dispositivo no está configurado correctamente. " & vbLf & "2	Windows no puede cargar el controlador para este dispositivo. " & vbLf & "3	El controlador de este dispositivo puede estar dañado o le falta memoria o recursos a su sistema. " & vbLf & "4	Este dispositivo no funciona correctamente. Uno de sus controladores o el Registro pueden estar dañados. " & vbLf & "5	El controlador de este dispositivo necesita un recurso que Windows no puede administrar. " & vbLf & "6	La configuración de inicio de este dispositivo entra en conflicto con otros dispositivos. " & vbLf & "7	No se puede filtrar. " & vbLf & "8	Falta el cargador de controlador del dispositivo. " & vbLf & "9	Este dispositivo no funciona correctamente porque el firmware de control está informando incorrectamente acerca de los recursos del dispositivo. " & vbLf & "10	El dispositivo no puede se iniciar. " & vbLf & "11	Error en el dispositivo. " & vbLf & "12	Este dispositivo no puede encontrar recursos libres suficientes para utilizar. " & vbLf & "13	Windows no puede comprobar los recursos de este dispositivo. " & vbLf & "14	Este dispositivo no funcionará correctamente hasta que reinicie su equipo. " & vbLf & "15	Este dispositivo no funciona correctamente porque hay un posible problema de enumeración. " & vbLf & "16	Windows no puede identificar todos los recursos que utiliza este dispositivo. " & vbLf & "17	Este dispositivo está solicitando un tipo de recurso desconocido. " & vbLf & "18	Vuelva a instalar los controladores de este dispositivo " & vbLf & "19	Su registro debe estar dañado. " & vbLf & "20	Error al utilizar el cargador VxD. " & vbLf & "21	Error del sistema: intente cambiar el controlador de este dispositivo. Si esto no funciona, consulte la documentación de hardware. Windows está quitando este dispositivo. " & vbLf & "22	Este dispositivo está deshabilitado. " & vbLf & "23	Error del sistema: intente cambiar el controlador de este dispositivo. Si esto no funciona, consulte la documentación de hardware. " & vbLf & "24	Este dispositivo no está presente, no funciona correctamente o no tiene todos los controladores instalados. " & vbLf & "25	Windows aún está instalando este dispositivo. " & vbLf & "26	Windows aún está instalando este dispositivo. " & vbLf & "27	Este dispositivo no tiene una configuración de registro válida. " & vbLf & "28	Los controladores de este dispositivo no están instalados. " & vbLf & "29	Este dispositivo está deshabilitado porque el firmware no proporcionó los recursos requeridos. " & vbLf & "30	Este dispositivo está utilizando una recurso de solicitud de interrupción (IRQ) que ya está utilizando otro dispositivo. " & vbLf & "31	Este dispositivo no funciona correctamente porque Windows no puede cargar los controladores requeridos.")> _
        Public ReadOnly Property ConfigManagerErrorCode() As ConfigManagerErrorCodeValues
            Get
                If curObj("ConfigManagerErrorCode") Is Nothing Then
                    ' A missing value yields NULL_ENUM_VALUE, 32, not 0, which would read as
                    ' "works correctly".
                    Return CType(System.Convert.ToInt32(32), ConfigManagerErrorCodeValues)
                Else
                    Return CType(System.Convert.ToInt32(curObj("ConfigManagerErrorCode")), ConfigManagerErrorCodeValues)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' ConfigManagerUserConfig '/> debe serializarse
        '''</summary>
        <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsConfigManagerUserConfigNull() As Boolean
            Get
                If curObj("ConfigManagerUserConfig") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Indica si el dispositivo utiliza una configuración predefinida por el usuario.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("Indica si el dispositivo utiliza una configuración predefinida por el usuario.")> _
        Public ReadOnly Property ConfigManagerUserConfig() As Boolean
            Get
                If curObj("ConfigManagerUserConfig") Is Nothing Then
                    ' CType(0, Boolean) is False, so a missing value and a real False look the
                    ' same here; IsConfigManagerUserConfigNull separates them.
                    Return CType(0, Boolean)
                Else
                    Return CType(curObj("ConfigManagerUserConfig"), Boolean)
                End If
            End Get
        End Property

        '''<summary>
        '''   CreationClassName indica el nombre de la clase o subclase que se usa en la creación de una instancia. Cuando se utiliza con otras propiedades clave de esta clase, esta propiedad permite que se identifiquen de manera única todas las instancias de esta clase.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("CreationClassName indica el nombre de la clase o subclase que se usa en la creación de una instancia. Cuando se utiliza con otras propiedades clave de esta clase, esta propiedad permite que se identifiquen de manera única todas las instancias de esta clase.")> _
        Public ReadOnly Property CreationClassName() As String
            Get
                Return CType(curObj("CreationClassName"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' DefaultBlockSize '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsDefaultBlockSizeNull() As Boolean
            Get
                If curObj("DefaultBlockSize") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Tamaño de bloque predeterminado, en bytes, de este dispositivo.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("Tamaño de bloque predeterminado, en bytes, de este dispositivo.")> _
        Public ReadOnly Property DefaultBlockSize() As ULong
            Get
                If curObj("DefaultBlockSize") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("DefaultBlockSize"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Description ofrece una descripción textual del objeto. 
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("La propiedad Description ofrece una descripción textual del objeto. ")> _
        Public ReadOnly Property Description() As String
            Get
                Return CType(curObj("Description"), String)
            End Get
        End Property

        '''<summary>
        '''   La propiedad DeviceID contiene una cadena que identifica de forma única la unidad de disco con respecto a otros dispositivos del sistema.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad DeviceID contiene una cadena que identifica de forma única la unidad de disco con respecto a otros dispositivos del sistema.")> _
        Public ReadOnly Property DeviceID() As String
            Get
                Return CType(curObj("DeviceID"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' ErrorCleared '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsErrorClearedNull() As Boolean
            Get
                If curObj("ErrorCleared") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   ErrorCleared es una propiedad booleana que indica que el error comunicado en la propiedad LastErrorCode se ha resuelto ahora.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("ErrorCleared es una propiedad booleana que indica que el error comunicado en la propiedad LastErrorCode se ha resuelto ahora.")> _
        Public ReadOnly Property ErrorCleared() As Boolean
            Get
                If curObj("ErrorCleared") Is Nothing Then
                    Return CType(0, Boolean)
                Else
                    Return CType(curObj("ErrorCleared"), Boolean)
                End If
            End Get
        End Property

        '''<summary>
        '''   ErrorDescription es una cadena de forma libre que ofrece más información acerca del error registrado en la propiedad LastErrorCode e información acerca de cualquier acción correctiva que se pueda tomar.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("ErrorDescription es una cadena de forma libre que ofrece más información acerca del error registrado en la propiedad LastErrorCode e información acerca de cualquier acción correctiva que se pueda tomar.")> _
        Public ReadOnly Property ErrorDescription() As String
            Get
                Return CType(curObj("ErrorDescription"), String)
            End Get
        End Property

        '''<summary>
        '''   ErrorMethodology es una cadena de forma libre que describe el tipo de detección y corrección del error admitido por este dispositivo.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("ErrorMethodology es una cadena de forma libre que describe el tipo de detección y corrección del error admitido por este dispositivo.")> _
        Public ReadOnly Property ErrorMethodology() As String
            Get
                Return CType(curObj("ErrorMethodology"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Index '/> debe serializarse
        '''</summary>
        <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsIndexNull() As Boolean
            Get
                If curObj("Index") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Index indica el número de unidad física de la unidad dada. Este miembro se llena con la información de Get Drive Map Info (Obtener información de mapa de unidades). El valor 0xFF indica que la unidad dada no se asigna a una unidad física.
        '''   <para>Ejemplo: 1</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad Index indica el número de unidad física de la unidad dada. Este miembro se llena con la información de Get Drive Map Info (Obtener información de mapa de unidades). El valor 0xFF indica que la unidad dada no se asigna a una unidad física." & vbLf & "Ejemplo: 1"), TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property Index() As UInteger
            Get
                If curObj("Index") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("Index"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' InstallDate '/> debe serializarse
        '''</summary>
        <Browsable(False), DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsInstallDateNull() As Boolean
            Get
                If curObj("InstallDate") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Convierte un object de fecha y hora a una representación de la cadena de tiempo DMTF.
        ''' </summary>
        ''' <param name="date">La fecha y hora para convertir. </param>
        ''' <returns>La representación de cadena de tiempo DMTF de la fecha.</returns>        
        Public Shared Function ToDmtfDateTime(ByVal [date] As DateTime) As String
            ' Output layout: four year digits, then two digits each for month, day, hour, minute
            ' and second, a dot, six microsecond digits, and a sign plus three digits of offset in
            ' minutes. That is 25 characters in all.
            Dim dmtfDateTime As String
            Dim utcString As String = String.Empty
            Dim utcOffset As New TimeSpan
            Dim dtTemp As New System.DateTime
            Dim tickOffset As Long
            Dim microsec As Long
            Dim tickString As String

            ' This is the offset of the local time zone at the given date, so a summer value and a
            ' winter value can get different offsets.
            utcOffset = System.TimeZone.CurrentTimeZone.GetUtcOffset([date])
            'tickOffset absorbes an eventual sign
            tickOffset = utcOffset.Ticks / TimeSpan.TicksPerMinute

            ' The offset field holds a sign and three digits, so a local offset beyond 999 minutes
            ' either way cannot be written. The time is then converted to UTC and stamped "+000".
            If Math.Abs(tickOffset) > 999 Then
                'convert to universal time
                [date] = [date].ToUniversalTime()
                'set UTC offset to 000
                utcString = "+000"
            Else
                Dim tempString As String
                If utcOffset.Ticks >= 0 Then
                    ' East of UTC the minutes are padded to three digits. A one-hour offset
                    ' becomes "+060" and a five-and-a-half-hour offset becomes "+330".
                    utcString = "+" + CLng(utcOffset.Ticks / TimeSpan.TicksPerMinute).ToString().PadLeft(3, "0"c)
                Else
                    ' West of UTC the negative minute count loses its leading minus before
                    ' padding: -60 becomes "60", then "060", then "-060".
                    tempString = tickOffset.ToString()
                    utcString = "-" + tempString.Substring(1, tempString.Length - 1).PadLeft(3, "0"c)
                End If
            End If
            ' Year, month, day, hour, minute and second are written in fixed widths 4-2-2-2-2-2,
            ' giving 14 digits before the dot. They come from the date as passed, or from its UTC
            ' form when the offset was too large.
            dmtfDateTime = [date].Year.ToString().PadLeft(4, "0"c)
            dmtfDateTime += [date].Month.ToString().PadLeft(2, "0"c)
            dmtfDateTime += [date].Day.ToString().PadLeft(2, "0"c)
            dmtfDateTime += [date].Hour.ToString().PadLeft(2, "0"c)
            dmtfDateTime += [date].Minute.ToString().PadLeft(2, "0"c)
            dmtfDateTime += [date].Second.ToString().PadLeft(2, "0"c)
            dmtfDateTime += "."
            ' This is the same moment truncated to the whole second. Subtracting its ticks leaves
            ' only the fraction of a second.
            dtTemp = New System.DateTime([date].Year, [date].Month, [date].Day, [date].Hour, [date].Minute, [date].Second, 0)
            ' Sub-second ticks times 1000 over 10,000 ticks per millisecond is ticks divided by
            ' ten, that is microseconds: 2,500,000 ticks give 250000. The division yields a Double
            ' that is rounded when stored, so 1,234,567 ticks give 123457.
            microsec = ([date].Ticks - dtTemp.Ticks) * 1000 / TimeSpan.TicksPerMillisecond
            tickString = microsec.ToString()
            'In some cases, .Net gives us microseconds as well as milliseconds
            If tickString.Length > 6 Then
                tickString = tickString.Substring(0, 6)
            End If

            ' The microseconds are left-padded to six digits, so 500 becomes "000500". With the 14
            ' date digits, the dot and the four-character offset, the result is 25 characters, the
            ' exact length ToDateTime demands.
            dmtfDateTime = dmtfDateTime + tickString.PadLeft(6, "0"c)
            dmtfDateTime = dmtfDateTime + utcString

            'return the string.
            Return dmtfDateTime
        End Function

        '''<summary>
        '''   La propiedad InstallDate es un valor de fecha y hora que indica cuándo se instaló el objeto. La falta de un valor no indica que el objeto no está instalado.
        '''</summary>
        <Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("La propiedad InstallDate es un valor de fecha y hora que indica cuándo se instaló el objeto. La falta de un valor no indica que el objeto no está instalado.")> _
        Public ReadOnly Property InstallDate() As DateTime
            Get
                If curObj("InstallDate") IsNot Nothing Then
                    ' The WMI value is a DMTF string. ToDateTime converts it to local time and
                    ' throws ArgumentOutOfRangeException on a malformed one.
                    Return ToDateTime(CType(curObj("InstallDate"), String))
                Else
                    ' DateTime.MinValue is returned when there is no install date;
                    ' IsInstallDateNull tells this apart from a real value.
                    Return DateTime.MinValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' Convierte una cadena de tiempo DMTF a un valor de fecha y hora.
        ''' </summary>
        ''' <param name="dmtfDate">La cadena de tiempo DMTF a convertir.</param>
        ''' <returns>Un tipo de datos <see cref="System.DateTime"/> con la fecha y hora convertidas. </returns>
        Public Shared Function ToDateTime(ByVal dmtfDate As String) As DateTime
            ' Fields written as asterisks keep the parts of DateTime.MinValue: year 1, month 1,
            ' day 1, time 00:00:00 and no fraction.
            Dim initializer As DateTime = DateTime.MinValue
            Dim year As Integer = initializer.Year
            Dim month As Integer = initializer.Month
            Dim day As Integer = initializer.Day
            Dim hour As Integer = initializer.Hour
            Dim minute As Integer = initializer.Minute
            Dim second As Integer = initializer.Second
            Dim millisec As Long = 0
            Dim tempString As String = dmtfDate
            Dim returnValue As DateTime = DateTime.MinValue
            Dim tempDate As String = String.Empty

            ' A DMTF string is exactly 25 characters. Null, empty or any other length is rejected
            ' with a bare ArgumentOutOfRangeException rather than ArgumentNullException or
            ' FormatException.
            If tempString Is Nothing Then
                Throw New ArgumentOutOfRangeException
            End If
            If tempString.Length = 0 Then
                Throw New ArgumentOutOfRangeException
            End If
            If tempString.Length <> 25 Then
                Throw New ArgumentOutOfRangeException
            End If

            Try
                ' The fields sit at fixed positions: 0-3 year, 4-5 month, 6-7 day, 8-9 hour, 10-11
                ' minute, 12-13 second, 14 the dot, 15-20 microseconds, 21 the offset sign, 22-24
                ' the offset in minutes.
                tempDate = tempString.Substring(0, 4)
                ' A run of asterisks is the DMTF wildcard for a field; the default above is kept
                ' for it.
                If ("****" <> tempDate) Then
                    year = Integer.Parse(tempDate)
                End If
                tempDate = tempString.Substring(4, 2)
                If "**" <> tempDate Then
                    month = Integer.Parse(tempDate)
                End If
                tempDate = tempString.Substring(6, 2)
                If "**" <> tempDate Then
                    day = Integer.Parse(tempDate)
                End If
                tempDate = tempString.Substring(8, 2)
                If "**" <> tempDate Then
                    hour = Integer.Parse(tempDate)
                End If
                tempDate = tempString.Substring(10, 2)
                If "**" <> tempDate Then
                    minute = Integer.Parse(tempDate)
                End If
                tempDate = tempString.Substring(12, 2)
                If "**" <> tempDate Then
                    second = Integer.Parse(tempDate)
                End If

                ' Position 14 is skipped without checking that it is a dot.
                tempDate = tempString.Substring(15, 6)
                If "******" <> tempDate Then
                    ' Six digits of microseconds times ten gives ticks, not milliseconds. "250000"
                    ' becomes 2,500,000 ticks, a quarter of a second, which is added once the
                    ' DateTime is built.
                    millisec = (Long.Parse(tempDate) * 10)
                End If

                ' Integer.Parse accepts a leading minus, so a field such as "-1" parses. Negative
                ' results are turned away here.
                If (year < 0) OrElse (month < 0) OrElse (day < 0) OrElse (hour < 0) OrElse (minute < 0) OrElse (minute < 0) OrElse (second < 0) OrElse (millisec < 0) Then
                    Throw New ArgumentOutOfRangeException
                End If
            Catch e As Exception
                ' Parse failures and the negative check above all leave as
                ' ArgumentOutOfRangeException, with no parameter name and the original message.
                Throw New ArgumentOutOfRangeException(Nothing, e.Message)
            End Try

            ' This is built outside the Try. An impossible combination such as month 13, or day 31
            ' in a 30-day month, throws ArgumentOutOfRangeException straight from the DateTime
            ' constructor. The result has Kind Unspecified.
            returnValue = New DateTime(year, month, day, hour, minute, second, 0)
            returnValue = returnValue.AddTicks(millisec)

            Dim tempTimeSpan As TimeSpan = TimeZone.CurrentTimeZone.GetUtcOffset(returnValue)
            Dim offset As Integer = 0
            Dim sign As Integer = 0
            ' This is the local UTC offset in whole minutes at the parsed date. Daylight saving is
            ' therefore taken from that date, not from the current moment.
            Dim tickOffset As Long = tempTimeSpan.Ticks / TimeSpan.TicksPerMinute

            tempString = dmtfDate.Substring(22, 3)

            If tempString <> "***" Then
                tempString = dmtfDate.Substring(21, 4)
                Try
                    ' The sign and the three digits are parsed together, so "+060" gives 60 and
                    ' "-300" gives -300. A tail that is not a number leaves as
                    ' ArgumentOutOfRangeException carrying the parse message.
                    offset = Integer.Parse(tempString)
                Catch ex As Exception
                    Throw New ArgumentOutOfRangeException(Nothing, ex.Message)
                End Try

                ' Moves the parsed time from the offset written in the string to the local offset
                ' for that moment, as local minutes minus string minutes. A machine at +120
                ' reading a string that ends in "+060" adds 60 minutes. A machine at +060 reading
                ' "-300" adds 360.
                sign = CInt(tickOffset - offset)
                returnValue = returnValue.AddMinutes(sign)
            End If
            Return returnValue
        End Function

        '''<summary>
        '''   La propiedad InterfaceType indica el tipo de interfaz de la unidad física de disco.
        '''   <para>Ejemplo: SCSI</para>
        '''</summary>
        <Browsable(True), _
         Description("La propiedad InterfaceType indica el tipo de interfaz de la unidad física de disco." & vbLf & "Ejemplo: SCSI"), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property InterfaceType() As String
            Get
                Return CType(curObj("InterfaceType"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' LastErrorCode '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsLastErrorCodeNull() As Boolean
            Get
                If curObj("LastErrorCode") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   LastErrorCode captura el último código de error informado por el dispositivo lógico.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("LastErrorCode captura el último código de error informado por el dispositivo lógico.")> _
        Public ReadOnly Property LastErrorCode() As UInteger
            Get
                If curObj("LastErrorCode") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("LastErrorCode"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Manufacturer indica el nombre del fabricante de la unidad de disco.
        '''   <para>Ejemplo: Seagate</para>
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("La propiedad Manufacturer indica el nombre del fabricante de la unidad de disco." & vbLf & "Ejemplo: Seagate")> _
        Public ReadOnly Property Manufacturer() As String
            Get
                Return CType(curObj("Manufacturer"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MaxBlockSize '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsMaxBlockSizeNull() As Boolean
            Get
                If curObj("MaxBlockSize") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Tamaño máximo de bloque, en bytes, de los medios a que tiene acceso este dispositivo.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("Tamaño máximo de bloque, en bytes, de los medios a que tiene acceso este dispositivo."), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property MaxBlockSize() As ULong
            Get
                If curObj("MaxBlockSize") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("MaxBlockSize"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MaxMediaSize '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsMaxMediaSizeNull() As Boolean
            Get
                If curObj("MaxMediaSize") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Tamaño máximo, en Kbytes, de medios compatibles con este dispositivo. KBytes se interpreta como el número de bytes multiplicado por 1000 (NO el número de bytes multiplicado por 1024).
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("Tamaño máximo, en Kbytes, de medios compatibles con este dispositivo. KBytes se interpreta como el número de bytes multiplicado por 1000 (NO el número de bytes multiplicado por 1024)."), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property MaxMediaSize() As ULong
            Get
                If curObj("MaxMediaSize") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("MaxMediaSize"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MediaLoaded '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsMediaLoadedNull() As Boolean
            Get
                If curObj("MediaLoaded") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad MediaLoaded determina si está cargado el medio para una unidad de disco. Para unidades de disco fijas, esta propiedad siempre será TRUE 
        '''   <para>Valores: TRUE o FALSE. Si es TRUE, el medio está cargado.</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad MediaLoaded determina si está cargado el medio para una unidad de disco. Para unidades de disco fijas, esta propiedad siempre será TRUE " & vbLf & "Valores: TRUE o FALSE. Si es TRUE, el medio está cargado."), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property MediaLoaded() As Boolean
            Get
                If curObj("MediaLoaded") Is Nothing Then
                    Return CType(0, Boolean)
                Else
                    Return CType(curObj("MediaLoaded"), Boolean)
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad MediaType es el tipo de medio que usa o al que tiene acceso este dispositivo.
        '''   <para>Ejemplo: Medio extraíble</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad MediaType es el tipo de medio que usa o al que tiene acceso este dispositivo." & vbLf & "Ejemplo: Medio extraíble")> _
        Public ReadOnly Property MediaType() As String
            Get
                Return CType(curObj("MediaType"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MinBlockSize '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsMinBlockSizeNull() As Boolean
            Get
                If curObj("MinBlockSize") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Tamaño mínimo de bloque, en bytes, de los medios a que tiene acceso este dispositivo.
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("Tamaño mínimo de bloque, en bytes, de los medios a que tiene acceso este dispositivo."), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property MinBlockSize() As ULong
            Get
                If curObj("MinBlockSize") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("MinBlockSize"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Model indica el número de modelo del fabricante de la unidad de disco.
        '''   <para>Ejemplo: ST32171W</para>
        '''</summary>
        <Browsable(True), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Description("La propiedad Model indica el número de modelo del fabricante de la unidad de disco." & vbLf & "Ejemplo: ST32171W")> _
        Public ReadOnly Property Model() As String
            Get
                Return CType(curObj("Model"), String)
            End Get
        End Property

        '''<summary>
        '''   La propiedad Name define la etiqueta por la que se conoce el objeto. Cuando se incluye en una subclase, la propiedad Name puede ser anulada como si se tratara de una propiedad Key.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad Name define la etiqueta por la que se conoce el objeto. Cuando se incluye en una subclase, la propiedad Name puede ser anulada como si se tratara de una propiedad Key.")> _
        Public ReadOnly Property Name() As String
            Get
                Return CType(curObj("Name"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' NeedsCleaning '/> debe serializarse
        '''</summary>
        <Browsable(False), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsNeedsCleaningNull() As Boolean
            Get
                If curObj("NeedsCleaning") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Tipo booleano indicando que el dispositivo de acceso de medios necesita limpiarse.  La propiedad de matriz de capacidad indica si es posible la limpieza automática o manual. 
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("Tipo booleano indicando que el dispositivo de acceso de medios necesita limpiarse.  La propiedad de matriz de capacidad indica si es posible la limpieza automática o manual. ")> _
        Public ReadOnly Property NeedsCleaning() As Boolean
            Get
                If curObj("NeedsCleaning") Is Nothing Then
                    Return CType(0, Boolean)
                Else
                    Return CType(curObj("NeedsCleaning"), Boolean)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' NumberOfMediaSupported '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsNumberOfMediaSupportedNull() As Boolean
            Get
                If curObj("NumberOfMediaSupported") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   Cuando el dispositivo de acceso de medios acepta múltiples medios individuales, esta propiedad define el número máximo que puede ser aceptado o insertado.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("Cuando el dispositivo de acceso de medios acepta múltiples medios individuales, esta propiedad define el número máximo que puede ser aceptado o insertado.")> _
        Public ReadOnly Property NumberOfMediaSupported() As UInteger
            Get
                If curObj("NumberOfMediaSupported") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("NumberOfMediaSupported"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Partitions '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsPartitionsNull() As Boolean
            Get
                If curObj("Partitions") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Partitions indica el número de particiones de esta unidad física de disco que reconoce el sistema operativo.
        '''   <para>Ejemplo: 2</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad Partitions indica el número de particiones de esta unidad física de disco que reconoce el sistema operativo." & vbLf & "Ejemplo: 2"), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property Partitions() As UInteger
            Get
                If curObj("Partitions") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("Partitions"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Indica el Id. Plug and Play Win32 del dispositivo lógico. Ejemplo: *PNP030b
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("Indica el Id. Plug and Play Win32 del dispositivo lógico. Ejemplo: *PNP030b")> _
        Public ReadOnly Property PNPDeviceID() As String
            Get
                Return CType(curObj("PNPDeviceID"), String)
            End Get
        End Property

        ''' <summary>
        ''' Captura la capacidad de administración de energía para el dispositivo y si ésta está habilitada.
        ''' Los valores definidos pueden ser: 
        ''' <para>0 "Unknown"</para>
        ''' <para>1 "Not Supported"</para>
        ''' <para>2 "Disabled"</para>
        ''' <para>3 "Enabled"</para>
        ''' <para>4 "Power Saving Modes Entered Automatically"</para>
        ''' <para>5 "Power State Settable"</para>
        ''' <para>6 "Power Cycling Supported"</para>
        ''' <para>7 "Timed Power-On Supported"</para>
        ''' </summary>
        Public Enum PowerManagementCapabilitiesValues
            Desconocido = 0
            Incompatible = 1
            Deshabilitado = 2
            Habilitado = 3
            Modos_de_ahorro_de_energía_establecidos_automáticamente = 4
            Estado_de_energía_configurable = 5
            Ciclo_de_energía_permitido = 6
            Se_admite_el_encendido_por_tiempo = 7
            ''' <summary>
            ''' 8 follows the last defined capability, since 0 already means Desconocido.
            ''' </summary>
            NULL_ENUM_VALUE = 8
        End Enum

        '''<summary>
        '''   Indica los recursos específicos relacionados con energía de dispositivo lógico. Los valores de la matriz, 0="Unknown", 1="Not Supported" y 2="Disabled" se explican por sí solos. El valor 3="Enabled" indica que las características de administración de energía están habilitadas actualmente pero se desconoce el conjunto de características exacto o la información no está disponible. "Power Saving Modes Entered Automatically" (4) describe que un dispositivo puede cambiar su estado de energía con base en el uso u otros criterios. "Power State Settable" (5) indica que se admite el método SetPowerState. "Power Cycling Supported" (6) indica que se puede invocar el método SetPowerState con la variable de entrada PowerState establecida a 5 ("Power Cycle"). "Timed Power On Supported" (7) indica que el método SetPowerState puede ser invocado con la variable de entrada PowerState establecida  a 5 ("Power Cycle") y el parámetro Time establecido a un fecha y hora específica, o intervalo, para encendido.
        '''   <para>Valores: &quot;Desconocido&quot; (0), &quot;No compatible&quot; (1), &quot;Deshabilitado&quot; (2), &quot;Habilitado&quot; (3), &quot;Modos de ahorro de energía, establecidos automáticamente&quot; (4), &quot;Estado de energía configurable&quot; (5), &quot;Ciclo de energía permitido&quot; (6) y &quot;Se admite el encendido por temporizador&quot; (7)</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("Indica los recursos específicos relacionados con energía de dispositivo lógico. Los valores de la matriz, 0=""Unknown"", 1=""Not Supported"" y 2=""Disabled"" se explican por sí solos. El valor 3=""Enabled"" indica que las características de administración de energía están habilitadas actualmente pero se desconoce el conjunto de características exacto o la información no está disponible. ""Power Saving Modes Entered Automatically"" (4) describe que un dispositivo puede cambiar su estado de energía con base en el uso u otros criterios. ""Power State Settable"" (5) indica que se admite el método SetPowerState. ""Power Cycling Supported"" (6) indica que se puede invocar el método SetPowerState con la variable de entrada PowerState establecida a 5 (""Power Cycle""). ""Timed Power On Supported"" (7) indica que el método SetPowerState puede ser invocado con la variable de entrada PowerState establecida  a 5 (""Power Cycle"") y el parámetro Time establecido a un fecha y hora específica, o intervalo, para encendido.")> _
        Public ReadOnly Property PowerManagementCapabilities() As PowerManagementCapabilitiesValues()
            Get
                Dim arrEnumVals As System.Array = CType(curObj("PowerManagementCapabilities"), System.Array)
                Dim counter As Integer = 0
                ' One enum entry per WMI element, in the same order. An empty WMI array gives an
                ' empty result, and no value gives Nothing.
                If arrEnumVals Is Nothing Then Return Nothing
                Dim arrEnumNames(arrEnumVals.Length - 1) As DiskDrive.PowerManagementCapabilitiesValues
                For counter = 0 To arrEnumVals.Length - 1
                    arrEnumNames(counter) = CType(System.Convert.ToInt32(arrEnumVals.GetValue(counter)), PowerManagementCapabilitiesValues)
                Next
                Return arrEnumNames
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' PowerManagementSupported '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsPowerManagementSupportedNull() As Boolean
            Get
                If curObj("PowerManagementSupported") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary> 
        '''   Booleano que indica que el Dispositivo se puede administrar con energía - por ej., ponerlo en un estado de ahorro de energía. Este booleano no indica que las características de administración de energía están actualmente habilitadas, o si están deshabilitadas, las características que son compatibles. Consulte la matriz PowerManagementCapabilities para obtener esta información. Si este booleano es falso, el valor entero 1, para la cadena, "No compatible", debe ser la única entrada en la matriz PowerManagementCapabilities.
        ''' </summary>
        <TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("Booleano que indica que el Dispositivo se puede administrar con energía - por ej., ponerlo en un estado de ahorro de energía. Este booleano no indica que las características de administración de energía están actualmente habilitadas, o si están deshabilitadas, las características que son compatibles. Consulte la matriz PowerManagementCapabilities para obtener esta información. Si este booleano es falso, el valor entero 1, para la cadena, ""No compatible"", debe ser la única entrada en la matriz PowerManagementCapabilities."), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True)> _
        Public ReadOnly Property PowerManagementSupported() As Boolean
            Get
                If curObj("PowerManagementSupported") Is Nothing Then
                    Return CType(0, Boolean)
                Else
                    Return CType(curObj("PowerManagementSupported"), Boolean)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSIBus '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsSCSIBusNull() As Boolean
            Get
                If curObj("SCSIBus") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad SCSIBus indica el número de bus SCSI de la unidad de disco.
        '''   <para>Ejemplo: 0</para>
        '''</summary>
        <TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad SCSIBus indica el número de bus SCSI de la unidad de disco." & vbLf & "Ejemplo: 0"), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True)> _
        Public ReadOnly Property SCSIBus() As UInteger
            Get
                If curObj("SCSIBus") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("SCSIBus"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSILogicalUnit '/> debe serializarse
        '''</summary>
        <Browsable(False), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsSCSILogicalUnitNull() As Boolean
            Get
                If curObj("SCSILogicalUnit") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad SCSILogicalUnit indica el número de unidad lógica (LUN) SCSI de la unidad de disco.
        '''   <para>Ejemplo: 0</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad SCSILogicalUnit indica el número de unidad lógica (LUN) SCSI de la unidad de disco." & vbLf & "Ejemplo: 0")> _
        Public ReadOnly Property SCSILogicalUnit() As UShort
            Get
                If curObj("SCSILogicalUnit") Is Nothing Then
                    Return CType(0, UShort)
                Else
                    Return CType(curObj("SCSILogicalUnit"), UShort)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSIPort '/> debe serializarse
        '''</summary>
        <Browsable(False), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsSCSIPortNull() As Boolean
            Get
                If curObj("SCSIPort") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad SCSIPort indica el número de puerto SCSI de la unidad de disco.
        '''   <para>Ejemplo: 0</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad SCSIPort indica el número de puerto SCSI de la unidad de disco." & vbLf & "Ejemplo: 0")> _
        Public ReadOnly Property SCSIPort() As UShort
            Get
                If curObj("SCSIPort") Is Nothing Then
                    Return CType(0, UShort)
                Else
                    Return CType(curObj("SCSIPort"), UShort)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSITargetId '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsSCSITargetIdNull() As Boolean
            Get
                If curObj("SCSITargetId") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad SCSITargetId indica el número de identificador SCSI de la unidad de disco.
        '''   <para>Ejemplo: 0</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad SCSITargetId indica el número de identificador SCSI de la unidad de disco." & vbLf & "Ejemplo: 0")> _
        Public ReadOnly Property SCSITargetId() As UShort
            Get
                If curObj("SCSITargetId") Is Nothing Then
                    Return CType(0, UShort)
                Else
                    Return CType(curObj("SCSITargetId"), UShort)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SectorsPerTrack '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsSectorsPerTrackNull() As Boolean
            Get
                If curObj("SectorsPerTrack") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad SectorsPerTrack indica el número de sectores de cada pista de esta unidad física de disco.
        '''   <para>Ejemplo: 63</para>
        '''</summary>
        <TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad SectorsPerTrack indica el número de sectores de cada pista de esta unidad física de disco." & vbLf & "Ejemplo: 63"), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True)> _
        Public ReadOnly Property SectorsPerTrack() As UInteger
            Get
                If curObj("SectorsPerTrack") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("SectorsPerTrack"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Signature '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsSignatureNull() As Boolean
            Get
                If curObj("Signature") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   <para>La propiedad Signature se usa para identificar un disco. Puede usarse para identificar un recurso compartido. </para>
        '''   <para>Nota: Para la compatibilidad versión anterior con Windows 2000 WMI, este valor no está rellenado. Para identificar una unidad de disco, utilice el elemento DeviceId, que es la clave en ese caso.</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad Signature se usa para identificar un disco. Puede usarse para identificar un recurso compartido. ")> _
        Public ReadOnly Property Signature() As UInteger
            Get
                If curObj("Signature") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("Signature"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Size '/> debe serializarse
        '''</summary>
        <Browsable(False), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsSizeNull() As Boolean
            Get
                If curObj("Size") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Size indica el tamaño de la unidad de disco. Se calcula al multiplicar el número total de cilindros, las pistas de cada cilindro, los sectores de cada pista y los bytes de cada sector.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad Size indica el tamaño de la unidad de disco. Se calcula al multiplicar el número total de cilindros, las pistas de cada cilindro, los sectores de cada pista y los bytes de cada sector.")> _
        Public ReadOnly Property Size() As ULong
            Get
                ' Read as WMI reports it; nothing is multiplied here from the geometry properties.
                If curObj("Size") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("Size"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad Status es una cadena que indica el estado actual del objeto. Se pueden definir diversos estados operativos y no operativos. Los estados operativos son "OK", "Degraded" y "Pred Fail". "Pred Fail" indica que quizá un elemento funcione correctamente pero que anticipe un error en el futuro cercano. Un ejemplo es un disco duro compatible con SMART. También se pueden especificar estados no operativos. Éstos son "Error", "Starting", "Stopping" y "Service". El último, "Service", se podría aplicar durante la creación del espejo de un disco, la recarga de una lista de permisos de usuarios u otro trabajo administrativo. No todo este trabajo se realiza en línea y no obstante el elemento administrado no es "OK" ni se encuentra en uno de los otros estados.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("La propiedad Status es una cadena que indica el estado actual del objeto. Se pueden definir diversos estados operativos y no operativos. Los estados operativos son ""OK"", ""Degraded"" y ""Pred Fail"". ""Pred Fail"" indica que quizá un elemento funcione correctamente pero que anticipe un error en el futuro cercano. Un ejemplo es un disco duro compatible con SMART. También se pueden especificar estados no operativos. Éstos son ""Error"", ""Starting"", ""Stopping"" y ""Service"". El último, ""Service"", se podría aplicar durante la creación del espejo de un disco, la recarga de una lista de permisos de usuarios u otro trabajo administrativo. No todo este trabajo se realiza en línea y no obstante el elemento administrado no es ""OK"" ni se encuentra en uno de los otros estados.")> _
        Public ReadOnly Property Status() As String
            Get
                Return CType(curObj("Status"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' StatusInfo '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsStatusInfoNull() As Boolean
            Get
                If curObj("StatusInfo") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   StatusInfo es una cadena que indica si el dispositivo lógico está en un estado habilitado (valor = 3), deshabilitado (valor = 4) o algún otro estado (1) o un estado desconocido (2). Si esta propiedad no se aplica al dispositivo lógico, el valor, 5 ("No Aplicable"), debe ser usado.
        '''   <para>Valores: &quot;Otros&quot; (1), &quot;Desconocido&quot; (2), &quot;Habilitado&quot; (3), &quot;Deshabilitado&quot; (4) y &quot;No aplicable&quot; (5)</para>
        '''</summary>
        <Browsable(True), _
         Description("StatusInfo es una cadena que indica si el dispositivo lógico está en un estado habilitado (valor = 3), deshabilitado (valor = 4) o algún otro estado (1) o un estado desconocido (2). Si esta propiedad no se aplica al dispositivo lógico, el valor, 5 (""No Aplicable""), debe ser usado."), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         TypeConverter(GetType(WMIValueTypeConverter))> _
        Public ReadOnly Property StatusInfo() As StatusInfoValues
            Get
                If curObj("StatusInfo") Is Nothing Then
                    ' A missing value becomes 0, the NULL_ENUM_VALUE of StatusInfoValues.
                    Return CType(System.Convert.ToInt32(0), StatusInfoValues)
                Else
                    Return CType(System.Convert.ToInt32(curObj("StatusInfo")), StatusInfoValues)
                End If
            End Get
        End Property

        Public Enum StatusInfoValues
            Otros = 1
            Desconocido = 2
            Habilitado = 3
            Deshabilitado = 4
            No_aplicable = 5
            ''' <summary>
            ''' 0 lies outside the defined range 1-5 and is what StatusInfo returns when WMI has no
            ''' value.
            ''' </summary>
            NULL_ENUM_VALUE = 0
        End Enum

        '''<summary>
        '''   CreationClassName de ámbito del sistema.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("CreationClassName de ámbito del sistema.")> _
        Public ReadOnly Property SystemCreationClassName() As String
            Get
                Return CType(curObj("SystemCreationClassName"), String)
            End Get
        End Property

        '''<summary>
        '''   Nombre del sistema de ámbito.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         Description("Nombre del sistema de ámbito.")> _
        Public ReadOnly Property SystemName() As String
            Get
                Return CType(curObj("SystemName"), String)
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalCylinders '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsTotalCylindersNull() As Boolean
            Get
                If curObj("TotalCylinders") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad TotalCylinders indica el número total de cilindros de la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad.
        '''   <para>Ejemplo: 657</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad TotalCylinders indica el número total de cilindros de la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad." & vbLf & "Ejemplo: 657")> _
        Public ReadOnly Property TotalCylinders() As ULong
            Get
                If curObj("TotalCylinders") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("TotalCylinders"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalHeads '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsTotalHeadsNull() As Boolean
            Get
                If curObj("TotalHeads") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad TotalHeads indica el número total de cabezas de la unidad de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad.
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad TotalHeads indica el número total de cabezas de la unidad de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad.")> _
        Public ReadOnly Property TotalHeads() As UInteger
            Get
                If curObj("TotalHeads") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("TotalHeads"), UInteger)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalSectors '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsTotalSectorsNull() As Boolean
            Get
                If curObj("TotalSectors") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad TotalSectors indica el número total de sectores de la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad.
        '''   <para>Ejemplo: 2649024</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad TotalSectors indica el número total de sectores de la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad." & vbLf & "Ejemplo: 2649024")> _
        Public ReadOnly Property TotalSectors() As ULong
            Get
                If curObj("TotalSectors") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("TotalSectors"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalTracks '/> debe serializarse
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(False)> _
        Public ReadOnly Property IsTotalTracksNull() As Boolean
            Get
                If curObj("TotalTracks") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad TotalTracks indica el número total de pistas de la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad.
        '''   <para>Ejemplo: 42048</para>
        '''</summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), _
         Browsable(True), TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad TotalTracks indica el número total de pistas de la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad." & vbLf & "Ejemplo: 42048")> _
        Public ReadOnly Property TotalTracks() As ULong
            Get
                If curObj("TotalTracks") Is Nothing Then
                    Return CType(0, ULong)
                Else
                    Return CType(curObj("TotalTracks"), ULong)
                End If
            End Get
        End Property

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TracksPerCylinder '/> debe serializarse
        '''</summary>
        <Browsable(False), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property IsTracksPerCylinderNull() As Boolean
            Get
                If curObj("TracksPerCylinder") Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        '''<summary>
        '''   La propiedad TracksPerCylinder indica el número de pistas de cada cilindro en la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad.
        '''   <para>Ejemplo: 64</para>
        '''</summary>
        <Browsable(True), _
         TypeConverter(GetType(WMIValueTypeConverter)), _
         Description("La propiedad TracksPerCylinder indica el número de pistas de cada cilindro en la unidad física de disco. Nota: el valor de esta propiedad se obtiene mediante funciones extendidas de la interrupción 13h del BIOS. El valor puede no ser preciso si la unidad usa un esquema de conversión para admitir tamaños de disco de gran capacidad. Consulte al fabricante las especificaciones concretas de la unidad." & vbLf & "Ejemplo: 64"), _
         DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property TracksPerCylinder() As UInteger
            Get
                If curObj("TracksPerCylinder") Is Nothing Then
                    Return CType(0, UInteger)
                Else
                    Return CType(curObj("TracksPerCylinder"), UInteger)
                End If
            End Get
        End Property

#End Region

#Region "Private helper functions for WMI object construction"

        '''<summary>
        '''   Devoluciones <see langword='true'/> si el nombre del objeto administrado es la clase WMI administrada
        '''   <paramref name='path'/> especificado. De lo contrario, los retornos <see langword='false'/>
        '''</summary>
        Private Function CheckIfProperClass(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal OptionsParam As System.Management.ObjectGetOptions) As Boolean
            ' Case-insensitive, culture-invariant match on the class named in the path. During
            ' construction ManagementClassName still answers Win32_DiskDrive. If the path has no
            ' class name or names another class, the object is fetched so its real class and
            ' ancestry can be read.
            If ((Not path Is Nothing) AndAlso (String.Compare(path.ClassName, Me.ManagementClassName, True, System.Globalization.CultureInfo.InvariantCulture) = 0)) Then
                Return True
            Else
                ' Creating the ManagementObject does not contact WMI yet. Reading __CLASS in the
                ' overload below does, so a path to an instance that does not exist raises the
                ' service's error there instead of returning False.
                Return CheckIfProperClass(New System.Management.ManagementObject(mgmtScope, path, OptionsParam))
            End If
        End Function

        Private Function CheckIfProperClass(ByVal theObj As System.Management.ManagementBaseObject) As Boolean
            ' The exact class match is tried first, without regard to case.
            If ((Not theObj Is Nothing) AndAlso (String.Compare(CType(theObj("__CLASS"), String), Me.ManagementClassName, True, System.Globalization.CultureInfo.InvariantCulture) = 0)) Then
                Return True
            Else
                ' Otherwise any ancestor listed in __DERIVATION that equals ManagementClassName
                ' also qualifies, so classes derived from Win32_DiskDrive are accepted.
                Dim parentClasses As System.Array = CType(theObj("__DERIVATION"), System.Array)
                If Not (parentClasses Is Nothing) Then
                    Dim count As Integer = 0
                    While count < parentClasses.Length
                        If (String.Compare(CType(parentClasses.GetValue(count), String), Me.ManagementClassName, True, System.Globalization.CultureInfo.InvariantCulture) = 0) Then
                            Return True
                        End If
                        count = (count + 1)
                    End While
                End If
            End If
            Return False
        End Function
#End Region

#Region "Property Serialization Shearch Methods for each property in this wmi object"

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Availability '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeAvailability() As Boolean
            ' The component model finds these private ShouldSerialize methods by name through
            ' reflection. PropertyDescriptor.ShouldSerializeValue, which WMIValueTypeConverter
            ' calls, returns their result. Renaming a method or its property therefore loses the
            ' blank display of missing values.
            If Not Me.IsAvailabilityNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' BytesPerSector '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeBytesPerSector() As Boolean
            If Not Me.IsBytesPerSectorNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' ConfigManagerErrorCode '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeConfigManagerErrorCode() As Boolean
            If Not Me.IsConfigManagerErrorCodeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' ConfigManagerUserConfig '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeConfigManagerUserConfig() As Boolean
            If Not Me.IsConfigManagerUserConfigNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' DefaultBlockSize '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeDefaultBlockSize() As Boolean
            If Not Me.IsDefaultBlockSizeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' ErrorCleared '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeErrorCleared() As Boolean
            If Not Me.IsErrorClearedNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Index '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeIndex() As Boolean
            If Not Me.IsIndexNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' InstallDate '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeInstallDate() As Boolean
            If Not Me.IsInstallDateNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' LastErrorCode '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeLastErrorCode() As Boolean
            If Not Me.IsLastErrorCodeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MaxBlockSize '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeMaxBlockSize() As Boolean
            If Not Me.IsMaxBlockSizeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MaxMediaSize '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeMaxMediaSize() As Boolean
            If Not Me.IsMaxMediaSizeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MediaLoaded '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeMediaLoaded() As Boolean
            If Not Me.IsMediaLoadedNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' MinBlockSize '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeMinBlockSize() As Boolean
            If Not Me.IsMinBlockSizeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' NeedsCleaning '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeNeedsCleaning() As Boolean
            If Not Me.IsNeedsCleaningNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' NumberOfMediaSupported '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeNumberOfMediaSupported() As Boolean
            If Not Me.IsNumberOfMediaSupportedNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Partitions '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializePartitions() As Boolean
            If Not Me.IsPartitionsNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' PowerManagementSupported '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializePowerManagementSupported() As Boolean
            If Not Me.IsPowerManagementSupportedNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSIBus '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSCSIBus() As Boolean
            If Not Me.IsSCSIBusNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSILogicalUnit '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSCSILogicalUnit() As Boolean
            If Not Me.IsSCSILogicalUnitNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSIPort '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSCSIPort() As Boolean
            If Not Me.IsSCSIPortNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SCSITargetId '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSCSITargetId() As Boolean
            If Not Me.IsSCSITargetIdNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' SectorsPerTrack '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSectorsPerTrack() As Boolean
            If Not Me.IsSectorsPerTrackNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Signature '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSignature() As Boolean
            If Not Me.IsSignatureNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' Size '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeSize() As Boolean
            If Not Me.IsSizeNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' StatusInfo '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeStatusInfo() As Boolean
            If Not Me.IsStatusInfoNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalCylinders '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeTotalCylinders() As Boolean
            If Not Me.IsTotalCylindersNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalHeads '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeTotalHeads() As Boolean
            If Not Me.IsTotalHeadsNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalSectors '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeTotalSectors() As Boolean
            If Not Me.IsTotalSectorsNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TotalTracks '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeTotalTracks() As Boolean
            If Not Me.IsTotalTracksNull Then
                Return True
            End If
            Return False
        End Function

        '''<summary>
        '''   Determina si el valor de propiedad <see cref=' TracksPerCylinder '/> debe serializarse
        '''</summary>
        Private Function ShouldSerializeTracksPerCylinder() As Boolean
            If Not Me.IsTracksPerCylinderNull Then
                Return True
            End If
            Return False
        End Function
#End Region

#Region "Managed WMI object wrapper public methods"

        '''<summary>
        '''   Guarda las propiedades del objeto administrado de WMI en el repositorio. En el caso especial de que se contenga un objeto
        '''   se almacena en WMI solamente si se ha realizado uno o varios cambios en sus
        '''   propiedades, en cuyo caso se llama a Put () del objeto incorporado.
        '''</summary>
        <Browsable(True)> _
        Public Sub CommitObject()
            ' Embedded objects are never written; the call returns without error.
            If (isEmbedded = False) Then
                PrivateLateBoundObject.Put() 'Note: this is Put of the managed object
            End If
        End Sub

        '''<summary>
        '''   Guarda las propiedades del objeto administrado de WMI en el repositorio.
        '''</summary>
        <Browsable(True)> _
        Public Sub CommitObject(ByVal putOptions As System.Management.PutOptions)
            If (isEmbedded = False) Then
                PrivateLateBoundObject.Put(putOptions)
            End If
        End Sub

#End Region

#Region "Embedded WMI object initializer for derived classes"

        ''' <summary>
        ''' Defaults shared by every constructor. The embedded-object constructor sets isEmbedded to
        ''' True after this.
        ''' </summary>
        Private Sub Initialize()
            AutoCommitProp = True
            isEmbedded = False
        End Sub

#End Region

#Region "ManagementPath constructor"
        Private Shared Function ConstructPath(ByVal keyDeviceID As String) As String
            ' Example: key "X" gives root\CimV2:Win32_DiskDrive.DeviceID="X".
            Dim strPath As String = "root\CimV2" + ":" + "Win32_DiskDrive"
            ' The key goes between double quotes exactly as given. Nothing is escaped here, so
            ' characters that object-path syntax treats specially must arrive already escaped.
            strPath = String.Concat(strPath, String.Concat(".DeviceID=", String.Concat("""", keyDeviceID + """")))
            Return strPath
        End Function
#End Region

#Region "Verified Managed object Constructor"
        Private Sub InitializeObject(ByVal mgmtScope As System.Management.ManagementScope, ByVal path As System.Management.ManagementPath, ByVal getOptions As System.Management.ObjectGetOptions)
            Initialize()
            ' This runs before curObj is set, so ManagementClassName still answers
            ' Win32_DiskDrive. A path of Nothing skips the check and yields an unbound object.
            If ((Not path Is Nothing) AndAlso (CheckIfProperClass(mgmtScope, path, getOptions) <> True)) Then
                Throw New ArgumentException("El nombre de clase no coincide.")
            End If
            ' Created with the same scope, path and options that passed the check. No data is
            ' fetched until a property is read.
            PrivateLateBoundObject = New System.Management.ManagementObject(mgmtScope, path, getOptions)
            PrivateSystemProperties = New DiskDrive.ManagementSystemProperties(PrivateLateBoundObject)
            curObj = PrivateLateBoundObject
        End Sub
#End Region

#Region "Helper methods for wrapping GetInstances() static methods"

        Public Shared Function GetInstances() As DiskDrive.DiskDriveCollection
            Return DiskDrive.GetInstances(Nothing, Nothing, Nothing)
        End Function

        Public Shared Function GetInstances(ByVal condition As String) As DiskDrive.DiskDriveCollection
            ' condition is the text of a WQL WHERE clause without the keyword, for example "Index
            ' = 0". It is passed to the query as given.
            Return DiskDrive.GetInstances(Nothing, condition, Nothing)
        End Function

        Public Shared Function GetInstances(ByVal selectedProperties() As String) As DiskDrive.DiskDriveCollection
            Return DiskDrive.GetInstances(Nothing, Nothing, selectedProperties)
        End Function

        Public Shared Function GetInstances(ByVal condition As String, ByVal selectedProperties() As String) As DiskDrive.DiskDriveCollection
            Return DiskDrive.GetInstances(Nothing, condition, selectedProperties)
        End Function

        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal enumOptions As System.Management.EnumerationOptions) As DiskDrive.DiskDriveCollection
            ' Scope order: the argument, then StaticScope, then a new scope on root\CimV2 of the
            ' local machine.
            If (mgmtScope Is Nothing) Then
                If (statMgmtScope Is Nothing) Then
                    mgmtScope = New System.Management.ManagementScope
                    mgmtScope.Path.NamespacePath = "root\CimV2"
                Else
                    mgmtScope = statMgmtScope
                End If
            End If
            Dim pathObj As New System.Management.ManagementPath
            pathObj.ClassName = "Win32_DiskDrive"
            pathObj.NamespacePath = "root\CimV2"
            ' Enumerates instances through the class object rather than through a query. No
            ' condition or property filter applies on this route.
            Dim classObj As New System.Management.ManagementClass(mgmtScope, pathObj, Nothing)
            ' This applies only when the caller passes no options. EnsureLocatable makes each
            ' result carry the system properties that locate it, such as __PATH. Options supplied
            ' by the caller are used untouched.
            If (enumOptions Is Nothing) Then
                enumOptions = New System.Management.EnumerationOptions
                enumOptions.EnsureLocatable = True
            End If
            ' The WMI call happens in GetInstances. Each element is wrapped as a DiskDrive only
            ' when it is read.
            Return New DiskDrive.DiskDriveCollection(classObj.GetInstances(enumOptions))
        End Function

        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal condition As String) As DiskDrive.DiskDriveCollection
            Return DiskDrive.GetInstances(mgmtScope, condition, Nothing)
        End Function

        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal selectedProperties() As String) As DiskDrive.DiskDriveCollection
            Return DiskDrive.GetInstances(mgmtScope, Nothing, selectedProperties)
        End Function

        Public Shared Function GetInstances(ByVal mgmtScope As System.Management.ManagementScope, ByVal condition As String, ByVal selectedProperties() As String) As DiskDrive.DiskDriveCollection
            ' Same scope order as the overload taking EnumerationOptions: argument, StaticScope,
            ' then a new local root\CimV2 scope.
            If (mgmtScope Is Nothing) Then
                If (statMgmtScope Is Nothing) Then
                    mgmtScope = New System.Management.ManagementScope
                    mgmtScope.Path.NamespacePath = "root\CimV2"
                Else
                    mgmtScope = statMgmtScope
                End If
            End If
            ' A condition of Nothing selects every drive. A selectedProperties of Nothing returns
            ' every property; a list narrows the columns the results carry.
            Dim ObjectSearcher As New System.Management.ManagementObjectSearcher(mgmtScope, New System.Management.SelectQuery("Win32_DiskDrive", condition, selectedProperties))
            ' This overload always uses fresh options and takes none from the caller.
            ' EnsureLocatable keeps __PATH, __RELPATH and __SERVER filled even when
            ' selectedProperties narrows the columns.
            Dim enumOptions As New System.Management.EnumerationOptions
            enumOptions.EnsureLocatable = True
            ObjectSearcher.Options = enumOptions
            Return New DiskDrive.DiskDriveCollection(ObjectSearcher.Get)
        End Function
#End Region

#Region "Helper method for the CreateInstance() methods"

        <Browsable(True)> _
        Public Shared Function CreateInstance() As DiskDrive
            ' Scope order: StaticScope if set, otherwise a new local scope on root\CimV2.
            Dim mgmtScope As System.Management.ManagementScope = Nothing
            If (statMgmtScope Is Nothing) Then
                mgmtScope = New System.Management.ManagementScope
                mgmtScope.Path.NamespacePath = CreatedWmiNamespace
            Else
                mgmtScope = statMgmtScope
            End If
            Dim mgmtPath As New System.Management.ManagementPath(DiskDrive.CreatedClassName)
            Dim tmpMgmtClass As New System.Management.ManagementClass(mgmtScope, mgmtPath, Nothing)
            ' ManagementClass.CreateInstance gives a new ManagementObject held only in memory;
            ' nothing reaches WMI until CommitObject. It goes through the non-embedded
            ' constructor, so the class check reads its __CLASS.
            Return New DiskDrive(tmpMgmtClass.CreateInstance())
        End Function

#End Region

#Region "Public override method that represent delete/remove WMI object from the repository methods"
        '''<summary>
        '''   Borra el objeto administrado de Windows Management desde el repositorio.
        '''</summary>
        <Browsable(True)> _
        Public Sub Delete()
            PrivateLateBoundObject.Delete()
        End Sub

        Public Function Reset() As UInteger
            If (isEmbedded = False) Then
                Dim inParams As System.Management.ManagementBaseObject = Nothing
                ' Called with no input parameters. The result is the method's ReturnValue
                ' converted to UInteger, and its meaning is defined by the WMI method.
                Dim outParams As System.Management.ManagementBaseObject = PrivateLateBoundObject.InvokeMethod("Reset", inParams, Nothing)
                Return System.Convert.ToUInt32(outParams.Properties("ReturnValue").Value)
            Else
                ' Embedded objects return 0 without calling WMI, so a 0 alone does not show that a
                ' reset took place.
                Return CType(0, UInteger)
            End If
        End Function

        Public Function SetPowerState(ByVal PowerState As UShort, ByVal Time As DateTime) As UInteger
            If (isEmbedded = False) Then
                Dim inParams As System.Management.ManagementBaseObject = Nothing
                ' Obtains a parameter object shaped for SetPowerState, so only the method's
                ' declared parameters can be filled.
                inParams = PrivateLateBoundObject.GetMethodParameters("SetPowerState")
                inParams("PowerState") = PowerState
                ' Time is sent as a 25-character DMTF string, stamped with the local time zone's
                ' offset for that date.
                inParams("Time") = DiskDrive.ToDmtfDateTime(Time)
                Dim outParams As System.Management.ManagementBaseObject = PrivateLateBoundObject.InvokeMethod("SetPowerState", inParams, Nothing)
                Return System.Convert.ToUInt32(outParams.Properties("ReturnValue").Value)
            Else
                ' As with Reset, embedded objects get 0 without any call.
                Return CType(0, UInteger)
            End If
        End Function

#End Region
    End Class 'DiskDrive
End Namespace
