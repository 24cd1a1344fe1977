namespace PTCalc
{
    /// <summary>
    /// Chooses the visible columns of the batch check results (lblSelectColumnsSingle), with the
    /// same ArrSelectedColumns contract as frmSelectVisibleColumns.
    /// </summary>
    public class frmSelectVisibleColumnsSingle : frmSelectVisibleColumns
    {
        public frmSelectVisibleColumnsSingle() : base(new string[,] {
            { "motorpowersingle", "Motor power" }, { "ActSF", "Actual service factor" },
            { "driverdiamsingle", "Driver diameter" }, { "drivendiamsingle", "Driven diameter" },
            { "driverspeedsingle", "Driver speed" }, { "drivenspeedsingle", "Driven speed" },
            { "ccsingle", "Centre distance" }, { "beltspeedsingle", "Belt speed" } })
        {
        }
    }
}
