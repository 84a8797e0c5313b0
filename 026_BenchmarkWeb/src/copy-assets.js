// Copies the scripts and styles that the site's bundles (Application/Bundles.cs) and layout name from node_modules
// (installed from npm by package.json) to the paths the site asks for. Files that are the site's own (site.js,
// calendar.js, the benchmark styles...) are not on npm and are not made here.
// Run from this folder after "npm install": node copy-assets.js
'use strict';
const fs = require('fs');
const path = require('path');

const nm = path.join(__dirname, 'node_modules');

// target (relative to the site root) <- source (relative to node_modules)
const files = {
  'Scripts/jquery/jquery.min.js': 'jquery/dist/jquery.min.js',
  'Scripts/jquery-ui-1.10.1.js': 'jquery-ui/jquery-ui.js',
  'Scripts/jquery.fileupload/jquery.fileupload.js': 'blueimp-file-upload/js/jquery.fileupload.js',
  'Scripts/toastr/toastr.min.js': 'toastr/build/toastr.min.js',
  'Scripts/toastr/toastr.min.css': 'toastr/build/toastr.min.css',
  'Scripts/jquery.treeview.min.js': 'jquery-treeview/jquery.treeview.js',
  'Scripts/jquery.cookie.js': 'jquery.cookie/jquery.cookie.js',
  'Scripts/jqModal.js': 'jqmodal/jqModal.js',
  'Scripts/date.js/date.js': 'datejs/lib/date.js',
  'Scripts/moment.js/moment.js': 'moment/moment.js',
  'Scripts/jquery.maskedinput/jquery.maskedinput.min.js': 'jquery.maskedinput/src/jquery.maskedinput.js',
  'Scripts/typeahead.js/typeahead.bundle.min.js': 'typeahead.js/dist/typeahead.bundle.min.js',
  'Scripts/jquery.validate/jquery.validate.js': 'jquery-validation/dist/jquery.validate.js',
  'Scripts/vue.js/vue.prod.js': 'vue/dist/vue.global.prod.js',
  'Scripts/vue.js/multiselect/vue-multiselect.min.js': 'vue-multiselect/dist/vue-multiselect.umd.min.js',
  'Scripts/mozilla-pdf.js/2.5.207/pdf.js': 'pdfjs-dist/build/pdf.js',
  'Scripts/mozilla-pdf.js/2.5.207/pdf.worker.js': 'pdfjs-dist/build/pdf.worker.js',
  'Scripts/jquery-ui.multidatespicker/jquery-ui.multidatespicker.js': 'jquery-ui-multidatespicker/jquery-ui.multidatespicker.js',
  'Content/bootstrap/js/bootstrap.js': 'bootstrap/dist/js/bootstrap.js',
  'Content/bootstrap/js/bootstrap-multiselect.js': 'bootstrap-multiselect/dist/js/bootstrap-multiselect.js',
  'Content/select2/select2.min.js': 'select2/dist/js/select2.min.js',
  'Content/fullcalendar/moment.min.js': 'moment/min/moment.min.js',
  'Content/fullcalendar/v3/fullcalendar.js': 'fullcalendar/dist/fullcalendar.js',
  'Content/bootstrap-datepicker/js/bootstrap-datepicker.js': 'bootstrap-datepicker/dist/js/bootstrap-datepicker.js',
  'Content/bootstrap-timepicker/js/bootstrap-timepicker.js': 'bootstrap-timepicker/js/bootstrap-timepicker.js',
  'Content/datatables/1.10.18/datatables.min.js': 'datatables/media/js/jquery.dataTables.min.js',
  'Content/pace/pace.css': 'pace-js/pace-theme-default.css',
  'Content/bootstrap/css/bootstrap.css': 'bootstrap/dist/css/bootstrap.css',
  'Content/bootstrap/css/bootstrap-theme.css': 'bootstrap/dist/css/bootstrap-theme.css',
  'Content/select2/select2.css': 'select2/dist/css/select2.css',
  'Content/fonts-awsome/css/font-awesome.css': 'font-awesome/css/font-awesome.css',
  'Content/fullcalendar/v3/fullcalendar.css': 'fullcalendar/dist/fullcalendar.css',
  'Content/bootstrap-datepicker/css/datepicker.css': 'bootstrap-datepicker/dist/css/bootstrap-datepicker3.css',
  'Content/bootstrap-timepicker/css/bootstrap-timepicker.min.css': 'bootstrap-timepicker/css/bootstrap-timepicker.min.css',
  'Content/datatables/1.10.18/datatables.min.css': 'datatables/media/css/jquery.dataTables.min.css',
  'Content/dataTables-1.10.12/css/jquery.dataTables.min.css': 'datatables/media/css/jquery.dataTables.min.css',
  'Content/jquery.ui-bootstrap/jquery-ui-1.10.0.custom.css': 'jquery-ui/themes/base/jquery-ui.css'
};

// Folders the styles above point into with url(../...).
const folders = {
  'Content/bootstrap/fonts': 'bootstrap/dist/fonts',
  'Content/fonts-awsome/fonts': 'font-awesome/fonts',
  'Content/datatables/images': 'datatables/media/images',
  'Content/dataTables-1.10.12/images': 'datatables/media/images',
  'Content/jquery.ui-bootstrap/images': 'jquery-ui/themes/base/images'
};

function copyFile(source, target) {
  fs.mkdirSync(path.dirname(target), { recursive: true });
  let text = fs.readFileSync(source);
  // jquery-ui's npm build opens with a CommonJS require line; in the browser jQuery is a global.
  if (source.endsWith(path.join('jquery-ui', 'jquery-ui.js'))) {
    text = Buffer.from(text.toString('utf8').replace(/^var jQuery = require\('jquery'\);\s*/, ''), 'utf8');
  }
  fs.writeFileSync(target, text);
}

let missing = 0;
for (const [target, source] of Object.entries(files)) {
  const from = path.join(nm, source);
  if (!fs.existsSync(from)) { console.error('missing ' + source); missing++; continue; }
  copyFile(from, path.join(__dirname, target));
}
for (const [target, source] of Object.entries(folders)) {
  const from = path.join(nm, source);
  if (!fs.existsSync(from)) { console.error('missing ' + source); missing++; continue; }
  for (const name of fs.readdirSync(from)) {
    const file = path.join(from, name);
    if (fs.statSync(file).isFile()) copyFile(file, path.join(__dirname, target, name));
  }
}
console.log('copy-assets: ' + (Object.keys(files).length - missing) + ' files and ' + Object.keys(folders).length + ' folders in place');
process.exit(missing ? 1 : 0);
