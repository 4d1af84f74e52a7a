/*
 * Lists the connected sensors and lets the user blink a sensor's LED or change its address through
 * LB_API2_Declarations. RefreshList alone fills both sensDesc and the list box, adding rows in
 * array order so that a list index is also a sensDesc index. When the list holds a message row
 * instead of sensors, sensDesc is set to null. The load handler, the refresh button and every
 * failure path call RefreshList, and each handler that indexes sensDesc checks NoSensorDesc first.
 */
using System;
using System.Windows.Forms;

namespace SUA
{
    public partial class frmManageSensor : Form
    {
        public frmManageSensor()
        {
            InitializeComponent();
        }


        /// <summary>
        /// Returns true when sensDesc is null or empty, which means the list shows only a message
        /// row and no sensor can be addressed.
        /// </summary>
        public bool NoSensorDesc()
        {
            if (sensDesc == null)
                return true;
            if (sensDesc.Length <= 0)
                return true;
            return false;
        }

        public void RefreshList()
        {
            int sensorCnt = LB_API2_Declarations.LB_SensorCnt();

            lstLB_SensorList.Items.Clear();

            if (sensorCnt > 0)
            {
                sensDesc = new LB_API2_Declarations.SDByte[sensorCnt];
                // The first element is passed by ref so the call fills the array of sensorCnt
                // entries in place; a result below 1 is shown as an error row, so a result of 0
                // shows "Error - 0".
                int sdNumToRead = LB_API2_Declarations.LB_SensorList(ref sensDesc[0], sensorCnt);
                if (sdNumToRead >= 1)
                {
                    for (int i = 0; i < sensorCnt; i++)
                    {
                        // Index and address are right-aligned to width 3 in the monospaced font to
                        // line up under the header, so index 0 with address 12 gives "  0    12
                        // " followed by the serial number.
                        string work = String.Format("{0,3:d}   {1,3:d}   ", sensDesc[i].DeviceIndex, sensDesc[i].DeviceAddress) + sensDesc[i].SN();
                        lstLB_SensorList.Items.Add(work);
                    }
                }
                else
                {
                    sensDesc = null;
                    lstLB_SensorList.Items.Add(MSG_ERROR_START + sdNumToRead.ToString());
                }
            }
            else
            {
                sensDesc = null;
                lstLB_SensorList.Items.Add(MSG_NO_SENSOR_CONNECTED);
            }

            if (lstLB_SensorList.Items.Count > 0)
            {
                // if the sensor description is not valid then deselect the current selection
                if (NoSensorDesc())
                {
                    // A message row is not a sensor, so nothing is selected and the
                    // current-address label is blanked.
                    lstLB_SensorList.SelectedIndex = -1;
                    lblFromAddress.Text = "";
                }
                else
                {
                    // The first sensor is preselected, so the buttons have a target as soon as the
                    // list is filled.
                    lstLB_SensorList.SelectedIndex = 0;
                    lblFromAddress.Text = sensDesc[0].DeviceAddress.ToString();
                }
            }
        }

        private void btnRefreshList_Click(object sender, EventArgs e)
        {
            RefreshList();
        }

        private void frmManageSensor_Load(object sender, EventArgs e)
        {
            RefreshList();
        }

        private void btnBlinkLED_Click(object sender, EventArgs e)
        {
            // is sensor description not valid
            if (NoSensorDesc())
            {
                // The list is refreshed after the error so that it shows the sensors connected
                // now.
                MessageBox.Show("Error in trying access the sensor", "Sensor Manager", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                RefreshList();
                return;
            }
  
            try
            {
                // The selected row indexes sensDesc directly; with no selection the index is -1,
                // which throws and lands in the catch below.
                int rc = LB_API2_Declarations.LB_BlinkLED_Addr(sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress);
                if (rc <= 0)
                {
                    MessageBox.Show("Error in trying access the sensor", "Sensor Manager", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    RefreshList();
                }
            }
            catch
            {
                MessageBox.Show("Error in trying access the sensor", "Sensor Manager", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                RefreshList();
            }
        }

        private void btnChangeAddr_Click(object sender, EventArgs e)
        {
            // is sensor description not valid
            if (NoSensorDesc())
            {
                MessageBox.Show("Error in trying access the sensor", "Sensor Manager", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                RefreshList();
                return;
            }

            try
            {
              // udNewAddress limits the new address to 1 through 255.
              if (lstLB_SensorList.SelectedIndex >= 0)
              {
                    int newAddr = Convert.ToInt32(udNewAddress.Value);
                    int oldAddr = sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress;
                    int rc = LB_API2_Declarations.LB_ChangeAddress(oldAddr, newAddr);
                    if (rc <= 0)
                    {
                        MessageBox.Show("Error in trying the change the address", "Sensor Manager", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                    // The list is refreshed whether or not the change succeeded, so the rows show
                    // each sensor's address as read back from the driver.
                    RefreshList();
              }
            }
            catch
            {
                MessageBox.Show("Error in trying the change the address", "Sensor Manager", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                RefreshList();
            }
        }

        private void lstLB_SensorList_SelectedIndexChanged(object sender, EventArgs e)
        {
            // if there is a failure in reading the sensor then sensDesc will be nil and IndexOutOfRange will be thrown on next statement below
            // so check for no selection or a fault and return
            if ((lstLB_SensorList.SelectedIndex < 0) || NoSensorDesc())
                return;

            // if the sensor description is valid set the from address with the currently selected sensor
            lblFromAddress.Text = sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress.ToString();
        }
    }
}
