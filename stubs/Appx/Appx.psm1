# Stand-in for Windows' app package store (the Appx module), over the folder named by the
# APPX_PACKAGES_DIR setting: one subfolder per installed package, the folder's name its Name, the
# folder its InstallLocation, holding its AppxManifest.xml. With the setting unset, no package.

function Get-AppxPackage {
    param([Parameter(Position = 0)][string]$Name = '*')
    if (-not $env:APPX_PACKAGES_DIR) { return }
    Get-ChildItem -LiteralPath $env:APPX_PACKAGES_DIR -Directory | Where-Object Name -Like $Name |
        ForEach-Object { [pscustomobject]@{ Name = $_.Name; InstallLocation = $_.FullName } }
}

function Remove-AppxPackage {
    param([Parameter(Mandatory, ValueFromPipeline)]$Package)
    process {
        try { Remove-Item -LiteralPath $Package.InstallLocation -Recurse -Force -ErrorAction Stop }
        catch { Write-Error "Removing $($Package.Name) failed: $_" }
    }
}
