' Keeps one program-wide instance of clsProfiler90 in a public module field, so any code can reach
' the same shared object; the imports bring the ArcGIS namespaces into scope.
Imports ESRI.ArcGIS.TrackingAnalyst
Imports ESRI.ArcGIS.CartoUI
Imports ESRI.ArcGIS.DataSourcesFile
Imports ESRI.ArcGIS.DataSourcesGDB
Imports ESRI.ArcGIS.DataSourcesRaster
Imports ESRI.ArcGIS.DataSourcesOleDB
Imports ESRI.ArcGIS.Carto
Imports ESRI.ArcGIS.Catalog
Imports ESRI.ArcGIS.CatalogUI
Imports ESRI.ArcGIS.ArcMapUI
Imports ESRI.ArcGIS.Display
Imports ESRI.ArcGIS.Output
Imports ESRI.ArcGIS.Geodatabase
Imports ESRI.ArcGIS.esriSystem
Imports ESRI.ArcGIS.Geometry
Imports ESRI.ArcGIS.GeoDatabaseUI
Imports ESRI.ArcGIS.GeodatabaseDistributed
Imports ESRI.ArcGIS.Framework
Imports ESRI.ArcGIS.NetworkAnalysis
Imports ESRI.ArcGIS.Geoprocessor
Imports ESRI.ArcGIS.Analyst3D
Imports ESRI.ArcGIS.LocationUI


Module UpgradeSupport
    ''' <summary>
    ''' Created once, when the module is first initialized; assigning a new value to this field
    ''' replaces the shared instance for every caller.
    ''' </summary>
    Public clsProfiler90_definst As clsProfiler90 = New clsProfiler90()
End Module
