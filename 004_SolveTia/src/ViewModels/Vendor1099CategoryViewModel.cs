/*
 * Edits which chart-of-accounts entries belong to each vendor 1099 category. The constructor loads
 * the account list and the saved categories, then sets ViewParent on every loaded category and
 * account to this view model. AddCommand appends a blank account row to one category, and
 * RemoveCommand takes an account out of each category that holds it. Save writes the whole model
 * back through Vendor1099Controller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.SQLControllers;
using SolveTia.Models;
using SolveTia.ESCBase;
using System.Windows.Input;
using SolveTia.MvvmFramework;

namespace SolveTia.ViewModels
{
    public class Vendor1099CategoryViewModel : BaseViewModel
    {
        private Vendor1099CategoriesModel _model;
        private List<ChartOfAccountsListModel> _accounts;

        public Vendor1099CategoryViewModel()
        {
            Accounts = ChartOfAccountController.ListAccounts();
            Model = Vendor1099Controller.LoadCategories();
            // Must run after Model is set, since it walks Model.Items to give each loaded category
            // and account its ViewParent.
            MapToParent();
        }

        private void MapToParent()
        {
            foreach(var category in Model.Items)
            {
                category.ViewParent = this;
                foreach(var account in category.Accounts)
                {
                    account.ViewParent = this;
                }

            }

        }

        public Vendor1099CategoriesModel Model
        {
            get
            {
                return _model;
            }
            set
            {
                _model = value;
                NotifyPropertyChanged("Model");
            }
        }

        public List<ChartOfAccountsListModel> Accounts
        {
            get
            {
                return _accounts;
            }
            set
            {
                _accounts = value;
                NotifyPropertyChanged("Accounts");
            }
        }

        public ICommand AddCommand
        {
            get
            {   
                return new MvvmRelayCommand<Vendor1099CategoryModel>(DoAdd);
            }
        }

        private void DoAdd(Vendor1099CategoryModel model)
        {
            var account = new Vendor1099AccountModel();
            // New rows get their ViewParent here, because MapToParent only covered the items
            // loaded in the constructor.
            account.ViewParent = this;
            model.Accounts.Add(account);
        }

        public ICommand RemoveCommand
        {
            get
            {
                return new MvvmRelayCommand<Vendor1099AccountModel>(DoRemove);
            }
        }

        private void DoRemove(Vendor1099AccountModel model)
        {
            // Every category is checked, so the account is removed from all categories that
            // contain it, not only the first.
            foreach (var category in Model.Items)
            {
                if (category.Accounts.Contains(model))
                    category.Accounts.Remove(model);
            }
        }

        public void Save()
        {
            // Adds and removes change only the in-memory model until Save is called.
            Vendor1099Controller.SaveCategories(Model);
        }
    }
}
