/*
 * Builds the sets of map points (MapDataBundleModel) that show technicians on a map, either as
 * their current positions or as their day's route. The List overload that takes
 * MapLocationCriteriaModel picks, by Mode, between GetCurrentLocations, which pairs active
 * employees read through an ADODB recordset with today's mobile positions, and GetAvailability,
 * which walks each technician's dispatch tasks for a date and keeps only the points that come
 * before a gap in the schedule. The List overload that takes MapTechLocationsCriteriaModel builds
 * one technician's full route: a start point followed by each dispatch task. The only shared
 * resource is SQLControllerBase.Conn, which the recordset query uses.
 */
using ADODB;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using SolveTia.Models;
using SolveTia.ZaldaVia;

namespace SolveTia.SQLControllers
{
    public class MapLocationController : SQLControllerBase
    {

        /// <summary>
        /// Get list of Locations routes for technician(s)
        /// </summary>
        /// <returns>A List of MapLocationModels</returns>
        public static MapDataBundleModel List(MapLocationCriteriaModel criteria)
        {
            // Any Mode other than Availability, including CurrentLocation, ends with the
            // current-locations result, so a new mode needs its own case here.
            switch (criteria.Mode)
            {
                case MapLocationCriteriaModel.ModeEnum.Availability:
                    return GetAvailability(criteria);
                case MapLocationCriteriaModel.ModeEnum.CurrentLocation:
                    return GetCurrentLocations(criteria);
            }
            return GetCurrentLocations(criteria);
        }

        /// <summary>
        /// Gets the current locations of every technician.
        /// </summary>
        /// <param name="criteria">The criteria.</param>
        /// <returns>MapDataBundleModel.</returns>
        private static MapDataBundleModel GetCurrentLocations(MapLocationCriteriaModel criteria)
        {
            MapDataBundleModel bundleModel = new MapDataBundleModel();
            // All mobile positions are loaded once before the employee loop and then filtered in
            // memory for each employee, rather than queried per row.
            List<MobilePositionModel> mobilePositionModels = MobilePositionController.List();

            Recordset rs = new Recordset();
            // Keeps only employees with Inactive = 0 and Unassign other than 'Y'.
            rs.Open("SELECT EmpNo, EmpName FROM Employee WHERE Inactive = 0 AND Unassign <> 'Y'", SQLControllerBase.Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
            while (!rs.EOF)
            {
                bool addTech = true;
                // An empty TechIDList means no filter, so every employee the query returns is
                // considered.
                if (criteria.TechIDList.Count > 0)
                {
                    if (!criteria.TechIDList.Contains(SQLControllerBase.ReadString(rs, "EmpNo"))) addTech = false;
                }

                if (addTech)
                {
                    // Keeps only positions for this employee whose captured date falls on today's
                    // date by the local clock.
                    List<MobilePositionModel> mobilePositions = mobilePositionModels.Where(n => n.Tech.Equals(SQLControllerBase.ReadString(rs, "EmpNo")) &&
                                                                                                    n.CapturedDate.Value.Date.Equals(DateTime.Now.Date)).ToList();
                    // Employees with no position captured today add no point. Otherwise the first
                    // match, in the order MobilePositionController.List returned, supplies the
                    // coordinates.
                    if (mobilePositions.Count > 0)
                    {
                        MapLocationModel techLoc = new MapLocationModel()
                        {
                            ID = SQLControllerBase.ReadString(rs, "EmpNo"),
                            Name = SQLControllerBase.ReadString(rs, "EmpName"),
                            Type = MapLocationModel.TypeEnum.LatLong,
                            Location = new GeoLocationModel()
                            {
                                Address = new AddressModel(),
                                Longitude = mobilePositions[0].Longitude,
                                Latitude = mobilePositions[0].Latitude
                            }
                        };
                        bundleModel.Locations.Add(techLoc);
                    }
                }

                // Without MoveNext the loop would never reach EOF.
                rs.MoveNext();
            }
            rs.Close();

            return bundleModel;
        }

        /// <summary>
        /// Gets the availability.
        /// </summary>
        /// <param name="criteria">The criteria.</param>
        /// <returns>MapDataBundleModel.</returns>
        private static MapDataBundleModel GetAvailability(MapLocationCriteriaModel criteria)
        {
            MapDataBundleModel bundleModel = new MapDataBundleModel();
            // A gap is any idle stretch of at least the dispatch estimate plus 20 minutes. For
            // example, an estimate of 60 gives a limit of 80 minutes.
            decimal limitMinutes = criteria.EstMinutesForDispatch + 20;

            SQLControllerListCriteriaModel techCriteria = new SQLControllerListCriteriaModel();
            techCriteria.Sort.Add(new SQLControllerListSortField { Field = BaseModel.SchemaValueEnum.Employee_ID });
            // Only active employees are read, sorted by employee ID, so the technicians' points
            // appear in that order.
            techCriteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.Employee_Active, ValueLBound = true });
            List<EmployeeModel> technicianCriteria = EmployeeController.List(techCriteria);

            foreach (EmployeeModel techModel in technicianCriteria)
            {
                bool addTech = true;
                if (criteria.TechIDList.Count > 0)
                {
                    if (!criteria.TechIDList.Contains(techModel.ID)) addTech = false;
                }

                if (addTech)
                {
                    List<MapLocationModel> tempBundle = new List<MapLocationModel>();

                    string startStr = "";
                    string endStr = "";
                    // Picks the start and end time strings from the employee's schedule for the
                    // requested weekday.
                    switch (criteria.Date.DayOfWeek)
                    {
                        case DayOfWeek.Sunday:
                            startStr = techModel.SunStart;
                            endStr = techModel.SunEnd;
                            break;
                        case DayOfWeek.Monday:
                            startStr = techModel.MonStart;
                            endStr = techModel.MonEnd;
                            break;
                        case DayOfWeek.Tuesday:
                            startStr = techModel.TueStart;
                            endStr = techModel.TueEnd;
                            break;
                        case DayOfWeek.Wednesday:
                            startStr = techModel.WedStart;
                            endStr = techModel.WedEnd;
                            break;
                        case DayOfWeek.Thursday:
                            startStr = techModel.ThuStart;
                            endStr = techModel.ThuEnd;
                            break;
                        case DayOfWeek.Friday:
                            startStr = techModel.FriStart;
                            endStr = techModel.FriEnd;
                            break;
                        case DayOfWeek.Saturday:
                            startStr = techModel.SatStart;
                            endStr = techModel.SatEnd;
                            break;
                    }

                    // A technician with no start or no end time on that weekday is skipped
                    // entirely. The single-technician List overload instead falls back to default
                    // hours.
                    if (!string.IsNullOrEmpty(startStr) && !string.IsNullOrEmpty(endStr))
                    {
                        // The date text and the time string are joined and parsed with the current
                        // culture, so the schedule strings must parse as times in that culture.
                        DateTime start = DateTime.Parse(criteria.Date.ToShortDateString() + " " + startStr);
                        DateTime end = DateTime.Parse(criteria.Date.ToShortDateString() + " " + endStr);

                        // The chain starts from the shift start with zero duration. A first task
                        // that begins at least limitMinutes after the shift starts therefore
                        // counts as a gap after the starting address.
                        MapLocationModel lastLoc = new MapLocationModel()
                        {
                            ID = techModel.ID,
                            Type = MapLocationModel.TypeEnum.Address,
                            Scheduled = start,
                            EstimatedToComplete = 0
                        };
                        // The start point is the company address from ZaldaVia properties when
                        // RouteFrom is Company. Otherwise it is the employee's own address.
                        if (techModel.RouteFrom == EmployeeModel.RouteFromEnum.Company)
                        {
                            lastLoc.Name = techModel.Name;
                            lastLoc.Description = "Company Address";
                            lastLoc.Location.Address.Address1 = ZaldaVia.ZaldaVia.Properties.CompanyAddr1;
                            lastLoc.Location.Address.Address2 = ZaldaVia.ZaldaVia.Properties.CompanyAddr2;
                            lastLoc.Location.Address.City = ZaldaVia.ZaldaVia.Properties.CompanyCity;
                            lastLoc.Location.Address.State = ZaldaVia.ZaldaVia.Properties.CompanyState;
                            lastLoc.Location.Address.Zip = ZaldaVia.ZaldaVia.Properties.CompanyZip;
                        }
                        else
                        {
                            lastLoc.Name = techModel.Name;
                            lastLoc.Description = "Home Address";
                            lastLoc.Location.Address = techModel.Address;
                        }
                        // The gap test compares each task with the one before it, in the order
                        // ListTasks returns them.
                        List<DispatchTaskModel> dispatchTasks = DispatchController.ListTasks(techModel.ID, criteria.Date);
                        foreach (DispatchTaskModel dispatchTaskModel in dispatchTasks)
                        {
                            bool addMCeeProData = true;
                            // Tasks with status "Transfer" add no point and do not become the new
                            // previous point.
                            if (dispatchTaskModel.Status == "Transfer")
                            {
                                addMCeeProData = false;
                            }

                            if (addMCeeProData)
                            {
                                MapLocationModel currentLoc = new MapLocationModel()
                                {
                                    Name = techModel.Name,
                                    ID = techModel.ID,
                                    Type = MapLocationModel.TypeEnum.Address,
                                    Scheduled = dispatchTaskModel.Scheduled,
                                    EstimatedToComplete = dispatchTaskModel.EstimatedToComplete,
                                    Location = DispatchController.GetGeoLocationFromDispatch(dispatchTaskModel.Dispatch)
                                };
                                currentLoc.Description = "Dispatch " + dispatchTaskModel.Dispatch;
                                // When both coordinates are nonzero, the point is drawn by
                                // latitude and longitude and the address is blanked. Otherwise it
                                // stays an Address point.
                                if (currentLoc.Location.Latitude != 0 && currentLoc.Location.Longitude != 0)
                                {
                                    currentLoc.Type = MapLocationModel.TypeEnum.LatLong;
                                    currentLoc.Location.Address = new AddressModel();
                                }

                                // The previous point is kept only when this task starts at or
                                // after the previous task's end plus limitMinutes. For example,
                                // previous at 9:00 with 30 minutes and a limit of 80 gives 10:50:
                                // a task at 11:00 keeps the previous point, but a task at 10:00
                                // simply replaces it.
                                if ((currentLoc.Scheduled).CompareTo(lastLoc.Scheduled.AddMinutes((double)(lastLoc.EstimatedToComplete + limitMinutes))) >= 0)
                                {
                                    //This is a gap and i need to add this location to the list...
                                    tempBundle.Add(lastLoc);
                                }
                                lastLoc = currentLoc;
                            }
                        }
                        // The last point of the day is always added, because nothing follows it to
                        // close its open-ended gap.
                        tempBundle.Add(lastLoc);

                        // For today only, the loop scans from the end toward index 1 for the
                        // latest point whose scheduled time plus its estimate is already past,
                        // then drops every point before it. With home 8:00, A 9:00+30 and B
                        // 13:00+60, at 11:00 B is not done but A is, so home is removed, leaving A
                        // and B. Index 0 itself is never tested.
                        if (criteria.Date.Date.Equals(DateTime.Now.Date))
                        {
                            //if the date is TODAY, then remove all the points where according to the clock everyone is done.
                            for (int i = tempBundle.Count - 1; i > 0; i--)
                            {
                                if (tempBundle[i].Scheduled.AddMinutes((double)tempBundle[i].EstimatedToComplete).CompareTo(DateTime.Now) < 0)
                                {
                                    //this is a past job, remove all the jobs before it.
                                    for (int j = i - 1; j >= 0; j--) tempBundle.RemoveAt(j);
                                    break;
                                }
                            }
                        }

                        // Each technician's surviving points are appended in order after those of
                        // the technicians before them.
                        foreach (MapLocationModel loc in tempBundle) bundleModel.Locations.Add(loc);
                    }
                }
            }

            return bundleModel;
        }
        /// <summary>
        /// Get list of Locations associated to Dispatch Technician.
        /// </summary>
        /// <param name="criteria">MapTechLocationsCriteriaModel criteria object.</param>
        /// <returns>A List of MapLocationModels</returns>
        public static MapDataBundleModel List(MapTechLocationsCriteriaModel criteria)
        {
            MapDataBundleModel bundleModel = new MapDataBundleModel();

            // Loads one technician by TechID.
            EmployeeModel technicianModel = EmployeeController.Load(criteria.TechID);

            string startStr = "";
            string endStr = "";
            switch (criteria.Date.DayOfWeek)
            {
                case DayOfWeek.Sunday:
                    startStr = technicianModel.SunStart;
                    endStr = technicianModel.SunEnd;
                    break;
                case DayOfWeek.Monday:
                    startStr = technicianModel.MonStart;
                    endStr = technicianModel.MonEnd;
                    break;
                case DayOfWeek.Tuesday:
                    startStr = technicianModel.TueStart;
                    endStr = technicianModel.TueEnd;
                    break;
                case DayOfWeek.Wednesday:
                    startStr = technicianModel.WedStart;
                    endStr = technicianModel.WedEnd;
                    break;
                case DayOfWeek.Thursday:
                    startStr = technicianModel.ThuStart;
                    endStr = technicianModel.ThuEnd;
                    break;
                case DayOfWeek.Friday:
                    startStr = technicianModel.FriStart;
                    endStr = technicianModel.FriEnd;
                    break;
                case DayOfWeek.Saturday:
                    startStr = technicianModel.SatStart;
                    endStr = technicianModel.SatEnd;
                    break;
            }
            // Missing schedule times fall back to 08:00:00 and 17:00:00, so this overload always
            // produces a start point.
            if (string.IsNullOrEmpty(startStr)) startStr = "08:00:00";
            if (string.IsNullOrEmpty(endStr)) endStr = "17:00:00";

            DateTime start = DateTime.Parse(criteria.Date.ToShortDateString() + " " + startStr);
            DateTime end = DateTime.Parse(criteria.Date.ToShortDateString() + " " + endStr);

            // The start point is built like the one in GetAvailability, but it is added to the
            // bundle at once as its first entry.
            MapLocationModel route = new MapLocationModel();

            route.ID = technicianModel.ID;
            route.Type = MapLocationModel.TypeEnum.Address;
            route.Scheduled = start;
            route.EstimatedToComplete = 0;
            if (technicianModel.RouteFrom == EmployeeModel.RouteFromEnum.Company)
            {
                route.Name = technicianModel.Name;
                route.Description = "Company Address";
                route.Location.Address.Address1 = ZaldaVia.ZaldaVia.Properties.CompanyAddr1;
                route.Location.Address.Address2 = ZaldaVia.ZaldaVia.Properties.CompanyAddr2;
                route.Location.Address.City = ZaldaVia.ZaldaVia.Properties.CompanyCity;
                route.Location.Address.State = ZaldaVia.ZaldaVia.Properties.CompanyState;
                route.Location.Address.Zip = ZaldaVia.ZaldaVia.Properties.CompanyZip;
            }
            else
            {
                route.Name = technicianModel.Name;
                route.Description = "Home Address";
                route.Location.Address = technicianModel.Address;
            }
            bundleModel.Locations.Add(route);

            // When the technician has tasks for the date, each task becomes a route point.
            // Otherwise the start point may be moved to the technician's current mobile position.
            List<DispatchTaskModel> taskModels = DispatchController.ListTasks(criteria.TechID, criteria.Date);
            if (taskModels.Count > 0)
            {
                foreach (DispatchTaskModel taskModel in taskModels)
                {
                    // Transfer tasks are left off the route.
                    if (!taskModel.Status.Equals("Transfer"))
                    {
                        MapLocationModel routeDispatch = new MapLocationModel();
                        routeDispatch.Name = "Dispatch " + taskModel.Dispatch;
                        routeDispatch.ID = taskModel.Dispatch;
                        // ID holds the dispatch number and ID2 holds the task's EntryID.
                        routeDispatch.ID2 = taskModel.EntryID;
                        routeDispatch.Type = MapLocationModel.TypeEnum.Address;
                        routeDispatch.Scheduled = taskModel.Scheduled;
                        routeDispatch.EstimatedToComplete = taskModel.EstimatedToComplete;
                        routeDispatch.Complete = taskModel.Complete;
                        routeDispatch.Location = DispatchController.GetGeoLocationFromDispatch(taskModel.Dispatch);
                        routeDispatch.Description = "Dispatch " + taskModel.Dispatch;
                        if (routeDispatch.Location.Latitude != 0 && routeDispatch.Location.Longitude != 0)
                        {
                            routeDispatch.Type = MapLocationModel.TypeEnum.LatLong;
                            routeDispatch.Location.Address = new AddressModel();
                        }
                        bundleModel.Locations.Add(routeDispatch);
                        // When a task is complete, the point just before it is removed. With
                        // start, D1 complete and D2 open, start is removed once D1 is added,
                        // leaving D1 and D2. A run of completed tasks therefore collapses toward
                        // the latest completed one.
                        if (routeDispatch.Complete && bundleModel.Locations.Count > 1) // - 94074, if the added location is complete remove the previous location.
                        {
                            bundleModel.Locations.RemoveAt(bundleModel.Locations.IndexOf(routeDispatch) - 1);
                        }
                    }
                }
            }
            else
            {
                // Positions are filtered to this technician, and only the first one returned is
                // checked.
                SQLControllerListCriteriaModel mobilePositionCriteria = new SQLControllerListCriteriaModel();
                mobilePositionCriteria.Filter.Add(new SQLControllerListFilterField { Field = BaseModel.SchemaValueEnum.MobilePosition_Tech, ValueLBound = technicianModel.ID });
                List<MobilePositionModel> mobilePositions = MobilePositionController.List(mobilePositionCriteria);
                if (mobilePositions.Count > 0)
                {

                    // The start point moves only when the requested date is today, the latitude is
                    // nonzero and CapturedDate compares equal to today's date value. It is then
                    // rescheduled to now and drawn by coordinates.
                    if (mobilePositions[0].Latitude != 0 && criteria.Date.Date == DateTime.Now.Date && mobilePositions[0].CapturedDate == DateTime.Now.Date)
                    {
                        //this is today, go put the tech in its current position...
                        route.Scheduled = DateTime.Now;
                        route.Type = MapLocationModel.TypeEnum.LatLong;
                        route.Location.Latitude = mobilePositions[0].Latitude;
                        route.Location.Longitude = mobilePositions[0].Longitude;
                    }
                }
            }

            return bundleModel;
        }
    }
}
