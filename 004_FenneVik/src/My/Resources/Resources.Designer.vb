Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FenneVik.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AniProgressBar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AniProgressBar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property checkmark() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("checkmark", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property cleanup() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cleanup", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property configsuite_logo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("configsuite_logo", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ﻿﻿&lt;LayoutSettings CdxMode=&quot;True&quot;&gt;
        '''  &lt;dataSources&gt;
        '''    &lt;C1DatabaseViewerCore.DBViewerCtrl id=&quot;dataSource22&quot; active=&quot;true&quot;&gt;
        '''      &lt;children&gt;
        '''        &lt;vchart id=&quot;dataSource02&quot; type=&quot;Chart&quot; datasource=&quot;dataSource22&quot; /&gt;
        '''        &lt;grid id=&quot;dataSource03&quot; type=&quot;FlexGrid&quot; datasource=&quot;dataSource22&quot; /&gt;
        '''        &lt;vchartStack id=&quot;dataSource08&quot; type=&quot;ChartStack&quot; datasource=&quot;dataSource22&quot; /&gt;
        '''      &lt;/children&gt;
        '''    &lt;/C1DatabaseViewerCore.DBViewerCtrl&gt;
        '''  &lt;/dataSources&gt;
        '''  &lt;formats&gt;
        '''    &lt;vchart id=&quot;dataSource02&quot; /&gt;
        '''    &lt;cdxChartFormat chartname=&quot;Chart1&quot; plotdefinitio [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property DBViewerDefaultLayout() As String
            Get
                Return ResourceManager.GetString("DBViewerDefaultLayout", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property fennevik() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("fennevik", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property fennevik_can() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("fennevik_can", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FenneVik_Networking_frei() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FenneVik_Networking_frei", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property fennevik_udp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("fennevik_udp", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property drop_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("drop_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property event_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("event_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property green_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("green_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property grey_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("grey_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property key_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("key_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_e_Zalnenor_RGB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_e_Zalnenor_RGB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Version 6.1.04	(2024.11.25): 
        '''CAN Web: Borescope now permanent enabled
        '''
        '''Version 5.18.05	(2022.11.30):
        '''Fix: COR Reader. Due to a version upgrade of G5 file, function &apos;write_dtmx&apos; was adjusted
        '''
        '''Version 5.15.02	(2022. 2.25):
        '''CANWeb live charting: 10 second samples with min, max, avg added
        '''
        '''Version 5.12.02	(2021.06.24):
        '''CPU load and memory indicator moved to FenneVik bottom right corner.
        '''G5 Reader now delivers compact meta data, avoiding to large file-header sections eating up hard disk space. 
        '''
        '''Version 5.11.02	(2021.04.19):
        '''Saving of RTC files: New ring buffer file format already implemented in 5.09.06 deliverd in no [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property news_en() As String
            Get
                Return ResourceManager.GetString("news_en", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Priority() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Priority", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PriorityError() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PriorityError", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property punkte() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("punkte", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property threedots() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("threedots", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
