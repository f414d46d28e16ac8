using System;
using System.IO.Ports;
namespace CaldeLix
{
    /// <summary>
    /// 
    /// This class provides methods to connect / disconnect to a
    /// GPS gervice via serial connection.
    /// 
    /// It also supports events based on the communication with the
    /// GPS device.
    /// 
    /// </summary>
    public class clsGPS : IDisposable
    {
        /// <summary>
        /// Defaults used until the properties are set: COM7, 38400 baud, 8 data bits, one stop bit.
        /// m_parity starts as Parity.None, the enum's zero value. Settings are copied to the port
        /// only in OpenConnection, so a change made after opening takes effect on the next open.
        /// </summary>
        private int m_iPort = 7;
        private int m_iBaudRate = 38400;
        private int m_iDataBits = 8;
        private StopBits m_stopBits = System.IO.Ports.StopBits.One;
        private int m_iTimeout = 5000;

        private string m_szPortError = "";
        private string m_szStatus = "No Data";


        /// <summary>
        /// called when there is a problem with the serial port communication
        /// </summary>
        public delegate void ConnectionErrorEventHandler(string szError);
        private ConnectionErrorEventHandler ConnectionErrorEvent;
        public event ConnectionErrorEventHandler ConnectionError
        {
            add { ConnectionErrorEvent += value; }
            remove { ConnectionErrorEvent -= value; }
        }

        /// <summary>
        /// called after successful connection to Serial port
        /// </summary>
        public delegate void ConnectedEventHandler();
        private ConnectedEventHandler ConnectedEvent;
        public event ConnectedEventHandler Connected
        {
            add { ConnectedEvent += value; }
            remove { ConnectedEvent -= value; }
        }

        /// <summary>
        /// called after disconnecting from Serial Port
        /// </summary>
        public delegate void DisconnectedEventHandler();
        private DisconnectedEventHandler DisconnectedEvent;
        public event DisconnectedEventHandler Disconnected
        {
            add { DisconnectedEvent += value; }
            remove { DisconnectedEvent -= value; }
        }

        /// <summary>
        /// called after receiving raw data via serial port
        /// </summary>
        public delegate void IncomingRawSerialDataEventHandler(string szData);
        private IncomingRawSerialDataEventHandler IncomingRawSerialDataEvent;
        public event IncomingRawSerialDataEventHandler IncomingRawSerialData
        {
            add { IncomingRawSerialDataEvent += value; }
            remove { IncomingRawSerialDataEvent -= value; }
        }

        /// <summary>
        /// called after receiving and processing an RMC sentence from the GPS unit
        /// </summary>
        public delegate void NewDataEventHandler();
        private NewDataEventHandler NewDataEvent;
        public event NewDataEventHandler NewData
        {
            add { NewDataEvent += value; }
            remove { NewDataEvent -= value; }
        }

        private Parity m_parity;

        private bool m_bRS232ConnectionActive;

        /// <summary>
        /// Holds a partial sentence between DataReceived calls. It is cleared only after a
        /// non-empty line has been handed on, so a sentence split across two reads is joined here.
        /// </summary>
        private string m_szBuffer = "";
        // communications port
        private System.IO.Ports.SerialPort m_objGPSPort;

        // time of last satellite update
        private DateTime m_dtSatelliteDate;
        // latitude from last reading in . separated DDD.DDDDD
        private double m_dblLattitude;
        // longitude from last reading in . separated DDD.DDDDD
        private double m_dblLongitude;
        // speed (in miles/hour) from last reading in DDD.DD
        private double m_dblSpeed;
        // max speed (in miles/hour) from last reading in DDD.DD
        private double m_dblMaxSpeed;
        // bearing from last reading
        private double m_dblBearing;
        // no data read
        private bool m_bGoodData;
        // number of satellites in view
        private int m_iSattelitesInView;


        // -------------------------------------------------------------
        // ConnectionError Event
        //
        // This event is raised to indicate that there was a connection
        // error with the serial port. You should test the szError
        // argument to determine what went wrong and if you can recover
        // from the situation.
        // -------------------------------------------------------------

        // -------------------------------------------------------------
        // Connected Event
        //
        // This event is raised to indicate that a successful communication
        // bewteen the serial port and the server was established.
        // -------------------------------------------------------------

        // -------------------------------------------------------------
        // Disconnected Event
        //
        // This event is raised to indicate that you have successfully
        // broken the communication connection between the serial
        // port and the server.
        // -------------------------------------------------------------

        // -------------------------------------------------------------
        // IncomingRawSerialData Event
        //
        // This event is raised to indicate that some sentence from
        // the GPS unit was received.
        // -------------------------------------------------------------

        // -------------------------------------------------------------
        // HasNewData property
        //
        // Returns T if this object has new RMC data available as a result
        // of being notified of new data on the serial port.  I.e. 
        // when you receive this flag you can call Lattitude, Longitude, Bearing, etc
        // to the data from the most recent GPS reading.  Reading HasNewData will reset
        // it back to False until the next interrupt.
        // -------------------------------------------------------------
        public bool HasNewData
        {
            // Reading consumes the flag: a second read returns false until another RMC sentence
            // arrives. A "V" status also sets the flag, so true here does not mean the unit has a
            // fix; check Status for that.
            get
            {
                if (m_bGoodData)
                {
                    m_bGoodData = false;
                    return true;
                }
                else
                {
                    return false;
                }
            }
        }


        /// <summary>
        /// Property to get / set the parity of the communications port
        /// </summary>
        public string Parity
        {
            get
            {
                switch (m_parity)
                {
                    case System.IO.Ports.Parity.Even:
                        {
                            return "Even";
                        }
                    case System.IO.Ports.Parity.Mark:
                        {
                            return "Mark";
                        }
                    case System.IO.Ports.Parity.None:
                        {
                            return "None";
                        }
                    case System.IO.Ports.Parity.Odd:
                        {
                            return "Odd";
                        }
                    case System.IO.Ports.Parity.Space:
                        {
                            return "Space";
                        }
                    default:
                        {
                            return "";
                        }
                }
            }
            set
            {
                // Matching is case-sensitive. Any other string, such as "even", leaves the parity
                // unchanged.
                switch (value)
                {
                    case "Even":
                        {
                            m_parity = System.IO.Ports.Parity.Even;
                            break;
                        }
                    case "Mark":
                        {
                            m_parity = System.IO.Ports.Parity.Mark;
                            break;
                        }
                    case "None":
                        {
                            m_parity = System.IO.Ports.Parity.None;
                            break;
                        }
                    case "Odd":
                        {
                            m_parity = System.IO.Ports.Parity.Odd;
                            break;
                        }
                    case "Space":
                        {
                            m_parity = System.IO.Ports.Parity.Space;
                            break;
                        }
                }
            }
        }



        /// <summary>
        /// Property to get / set the stop bit.
        /// </summary>
        public int StopBits
        {
            get
            {
                switch (m_stopBits)
                {
                    case System.IO.Ports.StopBits.None:
                        {
                            return 0;
                        }
                    case System.IO.Ports.StopBits.One:
                        {
                            return 1;
                        }
                    case System.IO.Ports.StopBits.Two:
                        {
                            return 2;
                        }
                    default:
                        {
                            return 1;
                        }
                }

            }
            set
            {
                // Any value other than 0, 1 or 2 falls back to one stop bit. SerialPort rejects
                // StopBits.None, so choosing 0 makes OpenConnection report a ConnectionError.
                switch (value)
                {
                    case 1:
                        {
                            m_stopBits = System.IO.Ports.StopBits.One;
                            break;
                        }
                    case 2:
                        {
                            m_stopBits = System.IO.Ports.StopBits.Two;
                            break;
                        }
                    case 0:
                        {
                            m_stopBits = System.IO.Ports.StopBits.None;
                            break;
                        }
                    default:
                        {
                            m_stopBits = System.IO.Ports.StopBits.One;
                            break;
                        }
                }
            }
        }


        /// <summary>
        /// Property to get / set the data bits
        /// </summary>
        public int DataBits
        {
            get
            {
                return m_iDataBits;
            }
            set
            {
                m_iDataBits = value;
            }
        }


        /// <summary>
        /// Property to get / set the Baud rate.
        /// </summary>
        public int Baud
        {
            get
            {
                return m_iBaudRate;
            }
            set
            {
                m_iBaudRate = value;
            }
        }


        /// <summary>
        /// Property to get / set the port number
        /// </summary>
        public int Port
        {
            get
            {
                return m_iPort;
            }
            set
            {
                m_iPort = value;
            }
        }
        /// <summary>
        /// SattelitesInView Property
        ///
        /// Returns the number of satellites that the GPS unit can see.
        /// </summary>
        public int SattelitesInView
        {
            get
            {
                return m_iSattelitesInView;
            }
        }

        /// <summary>
        /// Status property
        ///
        /// Returns the status of the GPS as a string that is adapted from the
        /// string in the RMC sentence from the GPS unit.
        ///
        /// ("Good data" If no problems or "Awaiting Fix" if the satellites have
        /// not found the device.)
        /// </summary>
        public string Status
        {
            get
            {
                return m_szStatus;
            }
        }

        /// <summary>
        /// GoodData Property
        ///
        /// Returns T if the GPS has RMC data on the most recent reading.
        /// If the value is T then Status should return True.
        /// </summary>
        public bool GoodData
        {
            get
            {
                // Unlike HasNewData, reading this leaves the flag set.
                return m_bGoodData;
            }
        }

        /// <summary>
        /// Bearing Getter
        /// </summary>
        public double Bearing
        {
            get
            {
                return m_dblBearing;
            }
        }
        /// <summary>
        /// Max Speed Getter
        /// </summary>
        public double MaxSpeed
        {
            get
            {
                // Maximum over every RMC sentence since the object was created. Nothing in this
                // class resets it, including a reconnect.
                return m_dblMaxSpeed;
            }
        }

        /// <summary>
        /// Speed Getter
        /// </summary>
        public double Speed
        {
            get
            {
                return m_dblSpeed;
            }
        }


        /// <summary>
        /// Longitude Getter
        /// </summary>
        public double Longitude
        {
            get
            {
                return m_dblLongitude;
            }
        }

        /// <summary>
        /// Lattitude Getter
        /// </summary>
        public double Lattitude
        {
            get
            {
                return m_dblLattitude;
            }
        }


        /// <summary>
        /// SatelliteDate Getter
        /// </summary>
        public DateTime SatelliteDate
        {
            get
            {
                return m_dtSatelliteDate;
            }
        }



        /// <summary>
        /// Dispose Method
        /// </summary>
        public void Dispose()
        {
            // Only closes the port, so OpenConnection can be called again afterwards.
            CloseConnection();
        }

        /// <summary>
        /// Open the connection to the Serial port
        /// </summary>
        /// <returns>T if successful.</returns>
        public bool OpenConnection()
        {
            m_szPortError = "";


            m_bRS232ConnectionActive = false;

            // A new port object is created on every call. The handler is attached before Open so
            // bytes arriving right after opening reach m_objGPSPort_DataReceived.
            m_objGPSPort = new System.IO.Ports.SerialPort();

            m_objGPSPort.DataReceived += new SerialDataReceivedEventHandler(m_objGPSPort_DataReceived);

            try
            {
                // For example, Port 7 gives "COM7".
                m_objGPSPort.PortName = "COM" + m_iPort.ToString().Trim();
                m_objGPSPort.BaudRate = m_iBaudRate;
                m_objGPSPort.DataBits = m_iDataBits;
                m_objGPSPort.StopBits = m_stopBits;
                m_objGPSPort.Parity = m_parity;
                m_objGPSPort.ReadTimeout = m_iTimeout;
                m_objGPSPort.WriteTimeout = m_iTimeout;
                if (m_objGPSPort.IsOpen)
                {
                    m_objGPSPort.Close();
                }
                m_objGPSPort.Open();

                if (!m_objGPSPort.IsOpen)
                {
                    throw new Exception("Unable to open serial port");
                }

                // The init strings go out before the connection counts as active. A write that
                // times out after m_iTimeout (5000 ms) goes to the catch below, so ConnectionError
                // is raised instead of Connected.
                SendGPSInitStrings();

                //I know connection is valid
                m_bRS232ConnectionActive = true;

                //raise the connected event
                if (ConnectedEvent != null)
                {
                    ConnectedEvent();
                }

            }
            catch (Exception ex)
            {
                // Every failure ends here, including the explicit throw above. The method then
                // returns false, and the message is passed to ConnectionError subscribers.
                m_szPortError = ex.Message;
                m_bRS232ConnectionActive = false;
                if (ConnectionErrorEvent != null)
                {
                    ConnectionErrorEvent(m_szPortError);
                }

            }

            return m_bRS232ConnectionActive;
        }

        private void SendGPSInitStrings()
        {
            m_objGPSPort.Write("ASTRAL\r");

            // Send a few strings to set up the device 
            // with a default lat, long, time, and date

            // Prompt the unit to send RMC output every second
            m_objGPSPort.Write("$PRWIILOG,RMC,A,T,2,0\r\n");

            // Prompt the unit to send GSA output every second
            m_objGPSPort.Write("$PRWIILOG,GSA,A,T,5,0\r\n");

            // Prompt the unit to send GSV output every second
            m_objGPSPort.Write("$PRWIILOG,GSV,A,T,6,0\r\n");

            // Prompt the unit to send GGA output every second
            m_objGPSPort.Write("$PRWIILOG,GGA,A,T,4,0\r\n");

            // Prompt the unit to send ZCH output only once
            m_objGPSPort.Write("$PRWIILOG,ZCH,A,T,8,0\r\n");

            // Send the chipset an intial location
            m_objGPSPort.Write("$PRWIINIT,V,,," + (DegToStr(41) + ",N," + DegToStr(-73) + ",W,0,0,M,0,T," + TimeToStr() + "," + DateToStr()) + "\r\n");

        }

        /// <summary>
        /// Multiplies by 100 and pads on the right with zeros to 8 characters. 41 gives "4100",
        /// then "41000000"; -73 gives "-7300000". Text already 8 or more characters long is left as
        /// is.
        /// </summary>
        public string DegToStr(double degs)
        {
            return Convert.ToString(degs * 100).PadRight(8, '0');
        }

        public string TimeToStr()
        {
            // Local clock time as HHmmss; 14:30:05 gives "143005".
            return DateTime.Now.ToString("HHmmss");
        }

        public string DateToStr()
        {
            // Two digits each of day, month and year, in that order.
            return DateTime.Now.ToString("ddMMyy");
        }

        /// <summary>
        /// Turns hhmmss into hh:mm:ss: "123519" gives "12:35:19", and "123519.00" is cut back to
        /// the same 8 characters. Input shorter than 6 characters, or null, gives "00:00:00".
        /// </summary>
        public string StrToTime(string strtime)
        {
            try
            {
                strtime = strtime.Insert(2, ":");
                strtime = strtime.Insert(5, ":");
                strtime = strtime.Substring(0, 8);
                return strtime;
            }
            catch (Exception)
            {
                strtime = "00:00:00";
                return strtime;
            }
            finally
            {
            }
        }

        /// <summary>
        /// Reorders ddmmyy into mm-dd-yy: "123456" gives "34-12-56". Input shorter than 6
        /// characters, or null, gives "01-01-01".
        /// </summary>
        public string StrToDate(string strdate)
        {
            try
            {
                return strdate.Substring(2, 2) + "-" + strdate.Substring(0, 2) + "-" + strdate.Substring(4, 2);
            }
            catch (Exception)
            {
                return "01-01-01";
            }
            finally
            {
            }
        }

        /// <summary>
        /// Converts ddmm.mmmm or dddmm.mmmm into decimal degrees. "4124.8963" splits into 41 and
        /// 24.8963; 24.8963 / 60 = 0.41493…, whose text is cut to 5 characters, "0.414", giving
        /// 41.414. The sign is applied by the caller. A field with no dot, or with fewer than two
        /// digits before the dot, returns 0.
        /// </summary>
        public double StrToDeg(string curstr, int places = 3)
        {
            double  strdeg;
            try
            {
                int dotpos = curstr.IndexOf(".");
                string d1 = curstr.Substring(0, dotpos - 2);
                string d2 = curstr.Substring(dotpos - 2, curstr.Length - (dotpos - 2));
                d2 = Convert.ToString(double.Parse(d2) / 60);
                d2 = d2.Substring(0, Math.Min(5, d2.Length));
                strdeg = (double.Parse(d1) + double.Parse(d2));
                return strdeg;
            }
            catch (Exception)
            {
                strdeg = 0;
                return strdeg;
            }
            finally
            {
            }
        }

        /// <summary>
        /// Closed the connection with the serial port
        /// </summary>
        public void CloseConnection()
        {
            // Without a port object this returns at once, and Disconnected is not raised.
            if (m_objGPSPort == null)
            {
                return;
            }

            // Errors from Close or Dispose are ignored, so the state below is still reset and
            // Disconnected is still raised.
            try
            {
                m_objGPSPort.Close();
                m_objGPSPort.Dispose();
            }
            catch (Exception)
            {

            }

            m_objGPSPort = null;

            m_bRS232ConnectionActive = false;

            if (DisconnectedEvent != null)
            {
                DisconnectedEvent();
            }
        }





        #region GPS Communication code

        //when data appears on the serial port this sub is called
        private void m_objGPSPort_DataReceived(object sender, SerialDataReceivedEventArgs e)
        {
            // SerialPort raises DataReceived on a worker thread. IncomingRawSerialData and NewData
            // handlers therefore run on that thread and must marshal to the WPF dispatcher before
            // touching the UI.
            byte[] buff = StrToByteArray(m_objGPSPort.ReadExisting());
            for (int i = 0; i <= (buff.Length - 1); i++)
            {
                // Byte 0x0A (line feed) ends a sentence and 0x0D (carriage return) is dropped;
                // every other byte is appended. Because of the trim, a line of only spaces is
                // skipped.
                if (buff[i].ToString("X").Equals("A"))
                {
                    m_szBuffer = m_szBuffer.Trim();

                    if (!m_szBuffer.Equals(""))
                    {
                        // The raw line is raised before parsing, so subscribers see every sentence
                        // type, including ones ProcessIncoming ignores.
                        if (IncomingRawSerialDataEvent != null)
                        {
                            IncomingRawSerialDataEvent(m_szBuffer);
                        }

                        //call the procedure to break the line up into its components
                        this.ProcessIncoming(m_szBuffer);

                        m_szBuffer = "";
                    }
                }
                else if (!buff[i].ToString("X").Equals("D"))
                {
                    m_szBuffer += System.Convert.ToChar(buff[i]);
                }
            }
        }

        public byte[] StrToByteArray(string str)
        {
            System.Text.UTF8Encoding encoding = new System.Text.UTF8Encoding();
            return encoding.GetBytes(str);
        }

        //this sub is called from the data received event to process the incoming strings
        private void ProcessIncoming(string szLine)
        {
            // Only GSV and RMC are parsed. RMC fields: 1 time, 2 status, 3/4 latitude and N/S, 5/6
            // longitude and E/W, 7 speed in knots, 8 course, 9 date. A sentence that is too short
            // throws into the outer catch: fields set before that point stay updated, but NewData
            // is not raised.
            string[] szParse = szLine.Split(",".ToCharArray());
            try
            {
                switch (szParse[0])
                {
                    case "$GPGSV":
                        {
                            // NewData is raised here, but HasNewData stays unchanged, because only
                            // RMC sets m_bGoodData.
                            m_iSattelitesInView = Convert.ToInt32(szParse[2]);
                            if (NewDataEvent != null)
                            {
                                NewDataEvent();
                            }
                            break;
                        }
                    case "$GPRMC":
                        {
                            //using szParse[2] sets the m_sStatus and m_bGoodData values
                            //We do not return before the last conditional, since otherwise we would
                            //continually post new data events, even with no new data.
                            if (szParse[2].StartsWith("V"))
                            {
                                m_szStatus = "Awaiting Fix";
                                m_bGoodData = true;

                            }
                            else if (szParse[2].StartsWith("A"))
                            {
                                m_szStatus = "Good data";
                                m_bGoodData = true;

                            }
                            else
                            {
                                m_szStatus = "No Data";
                                m_bGoodData = false;

                            }
                            try
                            {
                                // If this text cannot be parsed as a date and time, the local
                                // clock time is stored instead.
                                m_dtSatelliteDate = Convert.ToDateTime(szParse[9] + " " + szParse[1] + " GMT");
                            }
                            catch (Exception)
                            {
                                m_dtSatelliteDate = DateTime.Now;
                            }
                            // StrToDeg returns a positive value; the hemisphere letter supplies
                            // the sign.
                            m_dblLongitude = StrToDeg(szParse[5], 3);
                            if (szParse[6].ToUpper().StartsWith("W"))
                            {
                                m_dblLongitude *= -1;
                            }
                            m_dblLattitude = StrToDeg(szParse[3], 3);
                            if (szParse[4].ToUpper().StartsWith("S"))
                            {
                                m_dblLattitude *= -1;
                            }
                            try
                            {
                                // Converts knots to miles per hour; 10 knots gives 11.51. An empty
                                // or unparsable field keeps the previous speed.
                                m_dblSpeed = float.Parse(szParse[7]) * 1.151;
                            }
                            catch
                            { }
                            m_dblMaxSpeed = Math.Max(m_dblSpeed, m_dblMaxSpeed);
                            try
                            {
                                // An empty or unparsable course keeps the previous bearing.
                                m_dblBearing = double.Parse(szParse[8]);
                            }
                            catch
                            {

                            }
                            if (NewDataEvent != null)
                            {
                                NewDataEvent();
                            }
                            break;
                        }
                }
            }
            catch (Exception)
            {

            }
        }


        #endregion

    }
}
