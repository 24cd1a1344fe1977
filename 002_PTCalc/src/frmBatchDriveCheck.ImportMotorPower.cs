/*
 * Checks the motor power, motor torque and driver speed of one drive row, and fills in a missing
 * power or torque from the other values. Column names switch between imperial and metric units by
 * the Inch setting. When nothing can be derived, message text from vMessages is appended to
 * errorMessages. The form-level flags mpChck and mtChck are cleared when their value is missing,
 * and the row is changed in place.
 */
#pragma warning disable 1591

using System;
using System.Data;
using Microsoft.VisualBasic;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : global::System.Windows.Forms.Form
    {
        private void CheckMotorPowerSection(ref DataRowView drv)
        {
            var isValid = true;
            var isMotorPowerValid = true;
            var isMotorTorqueValid = true;
            isValid = true;
            // DBNull and a blank or whitespace-only value both count as missing.
            if (Information.IsDBNull(drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorPower_HP", "MotorPower_kW")]))
            {
                isMotorPowerValid = false;
                mpChck = false;
            }
            else if (drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorPower_HP", "MotorPower_kW")].ToString().Trim() == "")
            {
                isMotorPowerValid = false;
                mpChck = false;
            }

            if (Information.IsDBNull(drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorTorque_lbft", "MotorTorque_kN")]))
            {
                isMotorTorqueValid = false;
                mtChck = false;
            }
            else if (drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorTorque_lbft", "MotorTorque_kN")].ToString().Trim() == "")
            {
                isMotorTorqueValid = false;
                mtChck = false;
            }

            // Without a driver speed, neither power nor torque can be derived, so only the message
            // branch below can run.
            if (Information.IsDBNull(drv["DriveRSpeed_rpm"]))
            {
                isValid = false;
            }
            else if (drv["DriveRSpeed_rpm"].ToString().Trim() == "")
            {
                isValid = false;
            }

            if (isValid)
            {
                // The four power/torque combinations are exclusive, so exactly one branch runs.
                // Each lookup reads the first row of the filtered view, so the message table needs
                // a row for each id.
                if (isMotorPowerValid == false & isMotorTorqueValid == false)
                {
                    vMessages.RowFilter = "id=186";
                    errorMessages += vMessages[0]["txt"] + "\r\n";
                }

                if (isMotorPowerValid & isMotorTorqueValid == false)
                {
                    // Torque is power times the unit constant over pi times speed, rounded to two
                    // decimals. Example (metric): 15 kW at 1450 rpm gives 15*30000/(3.14159*1450)
                    // ≈ 98.79.
                    drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorTorque_lbft", "MotorTorque_kN")] = Math.Round(Convert.ToDouble(drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorPower_HP", "MotorPower_kW")].ToString().Replace(",", "."), numFormat) * (My.MySettingsProperty.Settings.Inch ? 16500d : 30000d) / (3.14159d * Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat)), 2);
                }

                if (isMotorPowerValid == false & isMotorTorqueValid)
                {
                    // This is the inverse of the torque formula. Example (metric): 98.79 at 1450
                    // rpm gives 98.79*3.14159*1450/30000 ≈ 15.00.
                    drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorPower_HP", "MotorPower_kW")] = Math.Round(Convert.ToDouble(drv[(string)Interaction.IIf(My.MySettingsProperty.Settings.Inch, "MotorTorque_lbft", "MotorTorque_kN")].ToString().Replace(",", "."), numFormat) * 3.14159d * Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat) / (My.MySettingsProperty.Settings.Inch ? 16500d : 30000d), 2);
                }

                // When both values are present, neither is overwritten. Only message 187 is added.
                if (isMotorPowerValid & isMotorTorqueValid)
                {
                    vMessages.RowFilter = "id=187";
                    errorMessages += vMessages[0]["txt"] + "\r\n";
                }
            }
            else
            {
                // Messages 188 to 191 cover the same four combinations, now with the speed
                // missing.
                if (isMotorPowerValid == false & isMotorTorqueValid == false)
                {
                    vMessages.RowFilter = "id=188";
                    errorMessages += vMessages[0]["txt"] + "\r\n";
                }

                if (isMotorPowerValid & isMotorTorqueValid == false)
                {
                    vMessages.RowFilter = "id=189";
                    errorMessages += vMessages[0]["txt"] + "\r\n";
                }

                if (isMotorPowerValid == false & isMotorTorqueValid)
                {
                    vMessages.RowFilter = "id=190";
                    errorMessages += vMessages[0]["txt"] + "\r\n";
                }

                if (isMotorPowerValid & isMotorTorqueValid)
                {
                    vMessages.RowFilter = "id=191";
                    errorMessages += vMessages[0]["txt"] + "\r\n";
                }
            }
        }
    }
}
