using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace PTCalc
{
  public partial class frmBatchDriveCheck : Form
  {
    public frmBatchDriveCheck()
    {
      this.Load += new EventHandler(this.Form_Load);
      this.oldsel2 = 0;
      this.ctrls = new string[9]{ "tbMachineNumber", "tbRP", "tbSDriver", "tbSDriven", "tbCD", "cmbDriver", "cmbDriven", "cmbLength", "cmbNG" };
      this.flds = new string[9]{ "machinenumber", "motorpower", "driverspeed", "drivenspeed", "centerdistance", "driverdiameter", "drivendiameter", "beltlength", "nogrooves" };
      this.ctrlsNonMandatory = new string[14]{ "tbT", "tbSF", "tbShaftDriveR", "tbShaftDriveN", "tbSHubLoadsNew", "tbDHubLoadsNew", "tbInstSTensionNew", "tbDefForcesNew", "tbVibratingFreqNew", "tbSHubLoadsRun", "tbDHubLoadsRun", "tbInstSTensionRun", "tbDefForcesRun", "tbVibratingFreqRun" };
      this.SelectedRowID = 0;
      this.SelectedRowIDResults = 0;
      this.oldsel = 0;
      this.cbArr = new string[42]{ "cbZ", "cbB", "cbA", "cbC", "cbD", "cbSPZ", "cbSPA", "cbSPB", "cbSPC", "cb3V", "cb5V", "cb8V", "cbX10", "cbX13", "cbX17", "cbX22", "cbXPZ", "cbXPA", "cbXPB", "cbXPC", "cb3VX", "cb5VX", "cbSPZxtra", "cbSPAxtra", "cbSPBxtra", "cbSPCxtra", "cbPJ", "cbPK", "cbPL", "cbPM", "cbXL", "cbL", "cbH", "cbXH", "cbXHH", "cb5M", "cb8M", "cb14M", "cb20M", "cb3Vxtra", "cb5Vxtra", "cb8Vxtra" };
      this.MandatoryFlds = new string[7]{ "tbRPM", "tbSFV", "tbSFS", "tbSDriveRM", "tbSDriveNM", "tbCDM", "tbSDriveNTol" };
      this.Input = new string[14]{ "tbRPM", "tbTM", "tbSFV", "tbSFS", "tbSDriveRM", "tbSDriveNM", "tbSDriveNTol", "tbMaxDriveR", "tbMaxDriveN", "tbShaftDriveRM", "tbShaftDriveNM", "tbCDM", "tbCDTolPlus", "tbCDTolMinus" };
      this.filterbeltid = "";
      this.filterpulleydiam = "";
      this.filterstock = "";
      this.filterTB = "";
      this.filterPB = "";
      this.filterAppropriateBelt = 0;
      this.filterBeltSpeed = 0;
      this.filterDrivenSpeed = 0;
      this.filterCenterDistance = 0;
      this.filterMaxDriverDiam = 0;
      this.filterMaxDrivenDiam = 0;
      this.filterShaftDiam = 0;
      this.filterTBRSB = 0;
      this.filterOther = 0;
      this.filterSumm = 0;
      this.filterStockItem = 0;
      this.tblColumns = new string[25]{ "MachineNumber", "BeltTypeCrossSection", "NumberOfGrooves", "MotorPower_kW", "MotorTorque_kN", "SF", "DriveRSpeed_rpm", "DriveRDiameter_mm", "DriveNSpeed_rpm", "DriveNDiameter_mm", "CenterDistance_mm", "BeltLength_mm", "DriveRShaftDiameter_mm", "DriveNShaftDiameter_mm", "StaticHubLoads_NEW_N", "StaticHubLoads_RUN_N", "DynamicHubLoads_NEW_N", "DynamicHubLoads_RUN_N", "InstallationStrandTension_NEW_N", "InstallationStrandTension_RUN_N", "DeflectionForces_NEW_N", "DeflectionForces_RUN_N", "VibratingFrequency_NEW_Hz", "VibratingFrequency_RUN_Hz", "BeltType" };
      this.tblColumnsInch = new string[25]{ "MachineNumber", "BeltTypeCrossSection", "NumberOfGrooves", "MotorPower_HP", "MotorTorque_lbft", "SF", "DriveRSpeed_rpm", "DriveRDiameter_in", "DriveNSpeed_rpm", "DriveNDiameter_in", "CenterDistance_in", "BeltLength_in", "DriveRShaftDiameter_in", "DriveNShaftDiameter_in", "StaticHubLoads_NEW_lb", "StaticHubLoads_RUN_lb", "DynamicHubLoads_NEW_lb", "DynamicHubLoads_RUN_lb", "InstallationStrandTension_NEW_lb", "InstallationStrandTension_RUN_lb", "DeflectionForces_NEW_lbs", "DeflectionForces_RUN_lbs", "VibratingFrequency_NEW_Hz", "VibratingFrequency_RUN_Hz", "BeltType" };
      this.dataColumns = "machinenumber, dsgn, nogrooves, motorpower, motortorque, servicefactor, driverspeed, driverdiameter, drivenspeed, drivendiameter, centerdistance, beltlength, drivershaftdiameter, drivenshaftdiameter, statichubloads, statichubloadsrun, dynamichubloads, dynamichubloadsrun, inststrandtension, inststrandtensionrun, deflectionforces, deflectionforcesrun, vibratingfreq, vibratingfreqrun, belttype, cbmotorpower, cbmotortorque, cbdriverspeed, cbdrivenspeed, cbdriverpulley, cbdrivenpulley, cbcd, cblength";
      this.dataMultiColumns = new string[9]{ "Belt2", "NB2", "DriveR", "DriveN", "DrivenS", "CD", "BeltSpeed", "ActualSF", "PriceIndex" };
      this.InitializeComponent();
    }

    [DebuggerNonUserCode]
    protected override void Dispose(bool disposing)
    {
      try
      {
        if (!disposing || this.components == null)
          return;
        this.components.Dispose();
      }
      finally
      {
        base.Dispose(disposing);
      }
    }
  }
}
