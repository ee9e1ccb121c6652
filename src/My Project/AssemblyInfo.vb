' The update check reads the AssemblyVersion below from this file on the update site.
<Assembly: AssemblyVersion("1.0.0.0")>
