Namespace Global.JupiterUtilities3
Public Class BoreCatchCond : End Class
Public Class Borehole : End Class
Public Class BorhRema : End Class
Public Class Casing : End Class
Public Class DRWPlant : End Class
Public Class GravPack : End Class
Public Class Grout : End Class
Public Class Intake : End Class
Public Class Locality : End Class
Public Class SampleSite : End Class
Public Class Screen : End Class
Public Class WATLevMP : End Class
Public Class WATLevel : End Class
Public Class IntakeCatchment : End Class
Public Class WRRCatchment : End Class
Public Class JupiterObject : End Class
Public Class AbandGrout : End Class
Public Class BorhDiam : End Class
Public Class CatchPerm : End Class
Public Class DrilMeth : End Class
Public Class GRWAirAnalysis : End Class
Public Class GRWAirSampleRemark : End Class
Public Class GRWChemAnalysis : End Class
Public Class GRWSampleRemark : End Class
Public Class GRWSoilAnalysis : End Class
Public Class GRWSoilSampleRemark : End Class
Public Class LithSamp : End Class
Public Class LocalityBorhole : End Class
Public Class PLTAirAnalysis : End Class
Public Class PLTAirSampleRemark : End Class
Public Class PLTChemAnalysis : End Class
Public Class PLTChemSampleRemark : End Class
Public Class POIAirAnalysis : End Class
Public Class POIAirSampleRemark : End Class
Public Class POISoilAnalysis : End Class
Public Class POISoilSampleRemark : End Class
Public Class POIWaterAnalysis : End Class
Public Class POIWaterSampleRemark : End Class
End Namespace
Namespace Global.JupiterWrite12
Public Class watlevel : End Class
End Namespace
Namespace Global.ProjectionUtilities
Public Class Projection : End Class
Public Class ProjectionList : End Class
Public Class Transformation : End Class
End Namespace
Public Class AbrasionTest : End Class
Public Class AnalysisSample : End Class
Public Class Layer : End Class
Public Class LayerSeries : End Class
Public Class SurfaceDataSource : End Class
Public Class SurfaceLayer : End Class
Public Class SyntaxDesignation : End Class
Public Class SyntaxElement : End Class
Public Class Tare : End Class
Public Class TriaxialTest : End Class
