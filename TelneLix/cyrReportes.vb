Imports CrystalDecisions.CrystalReports.Engine

' The program's report layouts, one class each as frmEys_ImpReportes creates them. The report
' engine's stand-in (stubs/CrystalReports) shows their data rows and parameters.

Public Class cyrCatalogoSat
    Inherits ReportClass
End Class

''' <summary>
''' Each class in this file declares no members of its own; all behaviour comes from ReportClass,
''' and the classes differ only by type name.
''' </summary>
Public Class cyrCatalogoSat2
    Inherits ReportClass
End Class

Public Class cyrCatalogoSat3
    Inherits ReportClass
End Class

''' <summary>
''' cyrCdx through cyrCdx5 are five separate types with identical empty bodies, so whichever one a
''' caller creates, it gets the same inherited members.
''' </summary>
Public Class cyrCdx
    Inherits ReportClass
End Class

Public Class cyrCdx2
    Inherits ReportClass
End Class

Public Class cyrCdx3
    Inherits ReportClass
End Class

Public Class cyrCdx4
    Inherits ReportClass
End Class

Public Class cyrCdx5
    Inherits ReportClass
End Class

Public Class cyrCenCosto
    Inherits ReportClass
End Class

Public Class cyrCiudades
    Inherits ReportClass
End Class

Public Class cyrClasif
    Inherits ReportClass
End Class

Public Class cyrDeptos
    Inherits ReportClass
End Class

Public Class cyrEmps
    Inherits ReportClass
End Class

Public Class cyrEmps1
    Inherits ReportClass
End Class

Public Class cyrEmps2
    Inherits ReportClass
End Class

Public Class cyrGrupos
    Inherits ReportClass
End Class

Public Class cyrLoc
    Inherits ReportClass
End Class

Public Class cyrPuestos
    Inherits ReportClass
End Class

''' <summary>
''' cyrRepPer, like the others, is a plain ReportClass subclass and adds nothing to what ReportClass
''' provides.
''' </summary>
Public Class cyrRepPer
    Inherits ReportClass
End Class

Public Class cyrRepSeguridad
    Inherits ReportClass
End Class

Public Class cyrRepUsuarios
    Inherits ReportClass
End Class
