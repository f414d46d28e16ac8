/*
 * Assembles and stores an agreement master task from its task rows, parts and tools. Load treats
 * the first listed task as the master and the rest as subtasks. Save stamps the agreement key on
 * each task and hands tasks, tools and parts to their own controllers' bulk Add.
 */
using System;
using System.Collections.Generic;

using ADODB;
using SolveTia.ModelHelpers;

namespace SolveTia.SQLControllers
{
    public class AgreementMasterTaskController : SQLControllerBase
    {
        public static Models.AgreementMasterTaskModel Load(String CustNo, String LocNo, String Agreement, String MasterTask)
        {
            Models.AgreementMasterTaskModel model = new Models.AgreementMasterTaskModel();

            List<Models.AgreementTaskModel> tasks = AgreementTaskController.List(CustNo, LocNo, Agreement, MasterTask);

            bool first = true;
            // Only the first task in list order becomes MasterTask. With an empty list MasterTask
            // is not assigned here and SubTasks stays empty.
            foreach (Models.AgreementTaskModel task in tasks)
            {
                if (first)
                {
                    model.MasterTask = task;
                    first = false;
                }
                else
                    model.SubTasks.Add(task);
            }

            model.Parts = AgreementTaskPartController.List(CustNo, LocNo, Agreement, MasterTask);

            model.Tools = AgreementTaskToolController.List(CustNo, LocNo, Agreement, MasterTask);

            return model;
        }

        /// <summary>
        /// Puts the master ahead of its subtasks in the list, the same order Load reads back. Tools
        /// and parts are then stored under the master's MasterTask value.
        /// </summary>
        public static void Save(String CustNo, String LocNo, String Agreement, Models.AgreementMasterTaskModel model)
        {
            List<Models.AgreementTaskModel> tasks = new List<Models.AgreementTaskModel>();

            model.MasterTask.CustNo = CustNo;
            model.MasterTask.LocNo = LocNo;
            model.MasterTask.Agreement = Agreement;
            tasks.Add(model.MasterTask);

            foreach (Models.AgreementTaskModel task in model.SubTasks)
            {
                task.CustNo = CustNo;
                task.LocNo = LocNo;
                task.Agreement = Agreement;
                tasks.Add(task);
            }

            AgreementTaskController.Add(CustNo, LocNo, Agreement, tasks);
            AgreementTaskToolController.Add(CustNo, LocNo, Agreement, model.MasterTask.MasterTask, model.Tools);
            AgreementTaskPartController.Add(CustNo, LocNo, Agreement, model.MasterTask.MasterTask, model.Parts);
        }
    }
}
